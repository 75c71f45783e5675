/*
 * Implements a four-element switch handler. It declares parameters, nodes, adjacencies and two
 * channels on the module it is given, and keeps each element's position in a four-slot array.
 * SetPosition and GetPosition index that array by element id minus one, and Reset opens every
 * element through SetPosition. While a front panel is open, SetPosition mirrors each change onto
 * it, and clicks on the panel write back into the same array, so both sides share that one record.
 * GetStatus reports the array as a digit string, and Unload closes the panel.
 */
using System;
using System.Windows.Forms;

using Agilent.TestExecSL.Handlers;
using Agilent.TestExecSL.Interop.tcobjects;

namespace SampleHandler
{
    public class ExampleHandler : MarshalByRefObject,
                                  IHandlerEx, 
                                  ISwitchHandlerEx, 
                                  IAdviseMonitor, 
                                  IAdviseTrace, 
                                  IAdviseUser, 
                                  IHaveStatus,
                                  IExposeFrontPanel
    {
        /// <summary>
        /// Set by Init, Load and Activate. AdviseMonitor and AdviseUserDefinedMessage dereference
        /// it, so one of those calls must come first.
        /// </summary>
        TCModule module;
        TCParameters parameterBlock;
        TCParameters privateParmBlock;
        /// <summary>
        /// One slot per switch element, indexed by element id minus one. SetPosition and the panel
        /// handler treat 0 as open and any other value as closed.
        /// </summary>
        Int32[] positionStates;
        bool tracingEnabled;
        /// <summary>
        /// Null until CreatePanel runs and again after ReleasePanel. SetPosition checks it so that
        /// positions can still change with no panel shown.
        /// </summary>
        FrontPanel myFrontPanel;
        string[] channelNames;
        string ReportMessages;

        public ExampleHandler()
        {
            positionStates = new Int32[4];
            tracingEnabled = false;
            myFrontPanel = null;
            channelNames = new string[4];
        }

        public void Init(TCModule module, TCParameters parameterBlock)
        {
            this.module = module;
            this.parameterBlock = parameterBlock;
        }

        /// <summary>
        /// Opens every switch element.
        /// </summary>
        public UInt64 Reset()
        {
            // Ids run 1 through 4 to match the 1-based indexing in SetPosition. Going through
            // SetPosition, rather than clearing the array, also sets any open panel's switches to
            // open.
            for (UInt16 idElement = 1; idElement <= positionStates.Length; idElement++)
            {
                SetPosition(idElement, 0);
            }
            return 0;
        }

        public void Close()
        {
            try
            {
                module = null;
                parameterBlock = null;
                privateParmBlock = null;
            }
            catch (Exception err)
            {
                throw (err);
            }
        }
        public void DeclareParms(TCModule module, TCParameters parameterBlock)
        {
            try
            {
                string m_Module = module.Name;

                // Each parameter's Data is cast to the wrapper matching the declared type name:
                // "CUtaString" to TCString and "CUtaInt32" to TCInteger. It then gets a default
                // value: "GPIB:0" for the resource, and 1 for both idQuery and Reset.
                TCParameter resourcedef = module.DeclareParameter(parameterBlock, "ResourceName", "CUtaString",
                 "An instrument specific string that identifies the address of the instrument, such as a VISA resource descriptor string");
                TCString resource2 = (TCString)resourcedef.Data;
                resource2.Value = "GPIB:0";
                TCParameter idquerydef = module.DeclareParameter(parameterBlock, "idQuery", "CUtaInt32", "Specifies whether to verify the ID of the instrument.");
                TCInteger idquery2 = (TCInteger)idquerydef.Data;
                idquery2.Value = 1;
                TCParameter resetdef = module.DeclareParameter(parameterBlock, "Reset", "CUtaInt32", "Specifies whether to reset the instrument.");
                TCInteger reset2 = (TCInteger)resetdef.Data;
                reset2.Value = 1;

            }
            catch (Exception err)
            {
                throw (err);
            }
        }

        public void Unload()
        {
            try
            {
                // Closing the panel here stops SetPosition from updating a form after unload.
                ReleasePanel();

            }
            catch (Exception err)
            {
                throw (err);
            }
        }

        public void Deactivate()
        {
            try
            {
                string s = "HelloWorld";
                s += "!";
            }
            catch (Exception err)
            {
                throw (err);
            }
        }

        public void ErrorMessage(Int64 errorNum, String errorMsg)
        {
        }
        public void Load(TCModule module)
        {
            try
            {
                string m_Module = module.Name;
                this.module = module;
            }
            catch (Exception err)
            {
                throw (err);
            }
        }
        public void Activate(TCModule module, TCParameters parmBlock, TCInst inst, TCParameters privateParmBlock)
        {
            try
            {
                string m_Module = module.Name;
                this.module = module;

                // A null private block leaves any earlier one in place instead of clearing it.
                if (privateParmBlock != null)
                {
                    this.privateParmBlock = privateParmBlock;
                }
            }
            catch (Exception err)
            {
                throw (err);
            }
        }
        public UInt16 GetPosition(UInt16 idElement)
        {
            // GetPosition(3) reads positionStates[2], and an id of 0 or above 4 throws
            // IndexOutOfRangeException. The Int32 is narrowed to UInt16, which holds any value
            // that SetPosition stored.
            return ((UInt16)positionStates[idElement - 1]);
        }
        public UInt32 SetPosition(UInt16 idElement, UInt16 idPosition)
        {
            positionStates[idElement - 1] = idPosition;

            if (myFrontPanel != null)
            {
                // Only 0 shows as open on the panel. For example, SetPosition(2, 5) stores 5 and
                // the panel shows switch 2 closed.
                if (idPosition == 0)
                {
                    myFrontPanel.SetSwitch(idElement, false);
                }
                else
                {
                    myFrontPanel.SetSwitch(idElement, true);
                }
            }

            return (0);
        }

        public void DeclareNodes(TCModule module, TCParameters parameterBlock)
        {
            try
            {
                module.DeclareNode("ConnectorA.1", "The first pin of the connector A", "");
                module.DeclareNode("ConnectorA.2", "The second pin of the connector A", "");
                module.DeclareNode("ConnectorB.1", "The third pin of the connector B", "");
                module.DeclareNode("ConnectorB.2", "The fourth pin of the connector B", "");

                // Each call links one A pin to one B pin, which gives a full 2-by-2 crossbar. The
                // third argument runs 1 to 4, the same range as the element ids used for
                // positionStates.
                module.DeclareAdjacent("ConnectorA.1", "ConnectorB.1", 1, 1);
                module.DeclareAdjacent("ConnectorA.1", "ConnectorB.2", 2, 1);
                module.DeclareAdjacent("ConnectorA.2", "ConnectorB.1", 3, 1);
                module.DeclareAdjacent("ConnectorA.2", "ConnectorB.2", 4, 1);


                // The channel calls take the module's native handle, so the managed module is cast
                // to ITCHandle and its handle is wrapped.
                ITCHandle needHandle = (ITCHandle)module;
                Agilent.TestExecSL.CInterop.CyreLinModule sixty4Module = new Agilent.TestExecSL.CInterop.CyreLinModule((IntPtr)needHandle.Handle);

                // Each channel is declared under the module name plus a suffix and fetched back as
                // its own module. It then gets a ChannelNumber parameter in its own block: 1 for
                // _Chan1 and 2 for _Chan2.
                int myChannel = Agilent.TestExecSL.CInterop.Module.DeclareChannel(sixty4Module, module.Name + "_Chan1");
                Agilent.TestExecSL.CInterop.CyreLinModule myChannelModule = new Agilent.TestExecSL.CInterop.CyreLinModule(Agilent.TestExecSL.CInterop.Module.ChannelGet(sixty4Module, myChannel));
                Agilent.TestExecSL.CInterop.CyreLinParmBlock myChannelParmBlock = Agilent.TestExecSL.CInterop.Module.ParmBlockGet(myChannelModule);

                Agilent.TestExecSL.CInterop.CyreLinData parm1a = Agilent.TestExecSL.CInterop.Module.DeclareParm(myChannelModule, myChannelParmBlock, "ChannelNumber", "CUtaInt32", "Number of this Channel");

                Agilent.TestExecSL.CInterop.Data.Int32ValueSet(parm1a, 1);

                myChannel = Agilent.TestExecSL.CInterop.Module.DeclareChannel(sixty4Module, module.Name + "_Chan2");
                myChannelModule = new Agilent.TestExecSL.CInterop.CyreLinModule(Agilent.TestExecSL.CInterop.Module.ChannelGet(sixty4Module, myChannel));
                myChannelParmBlock = Agilent.TestExecSL.CInterop.Module.ParmBlockGet(myChannelModule);

                parm1a = Agilent.TestExecSL.CInterop.Module.DeclareParm(myChannelModule, myChannelParmBlock, "ChannelNumber", "CUtaInt32", "Number of this Channel");

                Agilent.TestExecSL.CInterop.Data.Int32ValueSet(parm1a, 2);

                bool isChan = Agilent.TestExecSL.CInterop.Module.IsChannel(myChannelModule);

                Agilent.TestExecSL.CInterop.CyreLinModule myModule;

                // Fetches the master of the second channel and reads its name. The loop repeats
                // while that master is itself reported as a channel.
                do
                {
                    myModule = Agilent.TestExecSL.CInterop.Module.MasterModuleGet(myChannelModule);
                    string modulename = Agilent.TestExecSL.CInterop.Module.NameGet(myModule);
                } while (Agilent.TestExecSL.CInterop.Module.IsChannel(myModule));

            }
            catch (Exception err)
            {
                throw (err);
            }
        }
        #region Unused switch methods

        public bool IsPositionSet(UInt16 idElement)
        {
            return true;
        }

        #endregion

        #region Unused monitor methods
        public void AdviseMonitor()
        {
            string m_ModName = module.Name;
        }

        #endregion

        #region Advise Trace
        public void AdviseTrace(bool bTracingEnabled)
        {
            tracingEnabled = bTracingEnabled;
        }
        #endregion

        #region Advise User Defined
        public void AdviseUserDefinedMessage(Int64 lID, String message)
        {
            // Only message id 10020 is acted on, and every other id is ignored. For example, id
            // 10020 with "red" traces "Operator interface wants to turn on a warning light 10020,
            // red".
            if (lID == 10020)
            {
                string outputString = String.Format("Operator interface wants to turn on a warning light {0}, {1}\n",lID,message);

                module.Trace(outputString);
            }
        }
        #endregion

        #region IHaveStatus Members

        public void GetStatus(ushort idStatus, ref string buffer, int bufferSize)
        {
            try
            {
                // idStatus is never read, so every status id gets the same string. States
                // {0,1,0,1} produce "0101". A bufferSize under 4 leaves buffer unchanged, and a
                // position above 9 adds more than one character.
                if (bufferSize >= 4)
                {
                    buffer = "";

                    for (int i = 0; i < positionStates.Length; i++)
                    {
                        buffer = buffer + positionStates[i].ToString();
                    }

                }
            }
            catch (Exception err)
            {
                throw (err);
            }
        }

        public void DeclareStatus()
        {
            try
            {
                // Registers status id 1 once and id 2 three times, each time with its own label.
                module.DeclareStatus(1, "Row 0");
                module.DeclareStatus(2, "Column 0");
                module.DeclareStatus(2, "Column 1");
                module.DeclareStatus(2, "Column 2");

            }
            catch (Exception err)
            {
                throw (err);
            }
        }

        #endregion
        #region IExposeFrontPanel Members

        public void CreatePanel()
        {
            myFrontPanel = new FrontPanel();
            // Subscribing before Show means panel clicks update positionStates from the moment the
            // panel is visible.
            myFrontPanel.SwitchChanged += new SwitchChangeDelegate(myFrontPanel_SwitchChanged);
            myFrontPanel.Show();
        }

        public void ReleasePanel()
        {
            if (myFrontPanel != null)
            {
                myFrontPanel.Close();
                myFrontPanel = null;
            }
        }

        public void AdvisePanelActive(bool active)
        {

        }

        void myFrontPanel_SwitchChanged(Int32 switchNumber, bool closed)
        {
            // Writes the array directly instead of calling SetPosition, so a change made on the
            // panel is not echoed back to it. switchNumber is 1-based, like the element ids.
            if(closed)
            {
                positionStates[switchNumber - 1] = 1;
            }
            else
            {
                positionStates[switchNumber - 1] = 0;
            }
        }

        #endregion
    }
}
