/*
 * Lets a user pick an assembly from the global assembly cache, from files found in registered
 * search-path directories, from the core library, or by browsing to a file, and returns the choice
 * through AssemblyName. Pages fill lazily: UpdateDisplay runs on load and on every tab change, and
 * each loader keeps a flag so it fills its list once. Directories from the system and test-plan
 * search-path layers go into two hashtables keyed by the hash of the lowercased path. Browsing,
 * toggling the path option and the add-path checkboxes all consult these tables. On OK the name
 * may be cut to its short file name, and the directory may be pushed onto a search-path layer and
 * recorded in AddedSysDirPath or AddedTpDirPath.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.GAC;
using System.IO;
using System.Reflection;
using System.Resources;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using Agilent.TestExecSL.Uta;

namespace Agilent.TestExecSL.Reflection
{
	/// <summary>
	/// Summary description for AssemblySelectorForm.
	/// </summary>
	[ComVisible(false)]
	public class AssemblySelectorForm : System.Windows.Forms.Form
	{	
		protected System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private System.Windows.Forms.ColumnHeader columnHeader1;
		private System.Windows.Forms.ColumnHeader columnHeader2;
		private System.Windows.Forms.ColumnHeader columnHeader3;
		private System.Windows.Forms.ColumnHeader columnHeader4;
		private System.Windows.Forms.TabPage gacPage;
		private System.Windows.Forms.TabPage searchPathPage;
		private System.Windows.Forms.TabPage corePage;
		private System.Windows.Forms.Button browseButton;
		protected System.Windows.Forms.Button okButton;
		private System.Windows.Forms.Button cancelButton;
		private System.Windows.Forms.Button helpButton;
		protected System.Windows.Forms.ListView GACList;
		private System.Windows.Forms.ListView SearchPathList;
		private System.Windows.Forms.ColumnHeader columnHeader5;
		private System.Windows.Forms.ColumnHeader columnHeader6;

		/// <summary>
		/// Supplies the tooltip text and the invalid-assembly message; the base name must match the
		/// embedded resource name.
		/// </summary>
		private ResourceManager resourceManager;

		/// <summary>
		/// The current selection: a short file name, a full path or a GAC display name, depending
		/// on which control set it last.
		/// </summary>
		private string m_AssemblyName;
		/// <summary>
		/// Set only by okButton_Click when a directory is added to the system layer, so it stays
		/// null otherwise unless a caller assigns it.
		/// </summary>
		private string m_AddedSysDirPath;
		private string m_AddedTpDirPath;

		/// <summary>
		/// Fixed once in the constructor; it gates every test-plan layer lookup and whether the
		/// test-plan add checkbox can be enabled.
		/// </summary>
		private bool m_bTestplanLoaded;

		/// <summary>
		/// Once true, LoadGACAssemblies returns at once, so the cache is enumerated at most once
		/// per form instance.
		/// </summary>
		private bool m_bLoadedGACAssemblies;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.CheckBox DisplayPath;

		private System.Windows.Forms.CheckBox AddToSystemPaths;
		private System.Windows.Forms.CheckBox AddToTestplanPaths;
		private System.Windows.Forms.TextBox AssemblyTextBox;

		/// <summary>
		/// Guards LoadFoundAssemblies; it is set only at the end of a full scan, so an early return
		/// leaves it false and a later tab change retries.
		/// </summary>
		private bool m_bLoadedFoundAssemblies;
		/// <summary>
		/// Set only when LoadSearchPathDirectories finds the search-path category, so callers
		/// reload the tables until that succeeds.
		/// </summary>
		private bool m_bLoadedSearchPathDirs;
		/// <summary>
		/// Keys are hash codes of lowercased, normalized directory paths and values are the
		/// normalized paths; lookups use only the key, so the match ignores case.
		/// </summary>
		private Hashtable SystemLayerDirTable;
		private Hashtable TestplanLayerDirTable;
		private System.Windows.Forms.CheckBox chkUseCoreLibraries;
		private System.Windows.Forms.ToolTip toolTip1;
		private System.ComponentModel.IContainer components;
		private HelpProvider helpProvider1;

		/// <summary>
		/// Exposed as ShowDriverPaths; when true, driver search-path directories are merged into
		/// the same two tables. It has to be set before the tables first load, because they are
		/// built only once.
		/// </summary>
		private bool m_bUseInstDrvrPaths;

		public AssemblySelectorForm()
		{			
			// Required for Windows Form Designer support
			InitializeComponent();

			m_bLoadedFoundAssemblies = false;
			m_bLoadedGACAssemblies  = false; 

			// openFileDialog1 
			openFileDialog1.Filter = "Assembly files (*.dll; *.exe)|*.dll;*.exe|All files (*.*)|*.*" ;
			openFileDialog1.FilterIndex = 1;
			// FileOk runs before the dialog closes, so cancelling it there keeps the dialog open
			// for another pick.
			openFileDialog1.FileOk += 
				new System.ComponentModel.CancelEventHandler(this.openFileDialog1_FileOk);

			// With OneClick activation, ItemActivate fires on a single click, so clicking a row
			// makes it the selection at once. A double-click on either list also presses OK.
			GACList.ItemActivate += new System.EventHandler(this.GACList_ItemActivated);
			SearchPathList.ItemActivate += 
				new System.EventHandler(this.SearchPathList_ItemActivated);
			System.EventHandler dblClickHandler = 
				new System.EventHandler(this.ListView_DoubleClick);
			GACList.DoubleClick += dblClickHandler;

			// ColumnClick event is used for GAC sorting
			GACList.AllowColumnReorder = true;
			GACList.Sorting = SortOrder.None;
			// Each header click installs a new comparer for that column, so sorting is always
			// ascending and never toggles.
			GACList.ColumnClick += new ColumnClickEventHandler(this.ColumnClick);

			SearchPathList.DoubleClick += dblClickHandler;

			// A non-zero handle to the TestplanGlobals table is taken to mean a test plan is
			// loaded; the check runs only here.
			System.IntPtr table = UtaCore.UtaTableRegFindTable("TestplanGlobals", false);
			if (table == System.IntPtr.Zero)
			{
				m_bTestplanLoaded = false;
			}
			else
			{
				m_bTestplanLoaded = true;
			}

			m_bUseInstDrvrPaths = false;

			resourceManager = new ResourceManager("CyreLinReflection.CyrelinReflection", 
				Assembly.GetExecutingAssembly());

			this.toolTip1.SetToolTip ( this.chkUseCoreLibraries,
				resourceManager.GetString("MSCORLIB_TOOLTIP"));

			// sort the GAC list by assembly name by default
			ListViewItemComparer GACCompare = new ListViewItemComparer(0);
			// Assigning a sorter also orders items added later, so the GAC rows come out sorted by
			// the first column, the assembly name.
			GACList.ListViewItemSorter = GACCompare;
		}

		/// <summary>
		/// This method calls the ListViewItemComparer class when a column header is clicked, to sort the list elements.
		/// </summary>
		/// <param name=o>The object that raised the event (sender)</param>
		/// <param name=e>The column that was clicked</param>
		private void ColumnClick(object o, ColumnClickEventArgs e)
		{
			// Set the ListViewItemSorter property to a new ListViewItemComparer
			// object.
			GACList.ListViewItemSorter = new ListViewItemComparer(e.Column);
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager( typeof ( AssemblySelectorForm ) );
			this.tabControl1 = new System.Windows.Forms.TabControl();
			this.gacPage = new System.Windows.Forms.TabPage();
			this.GACList = new System.Windows.Forms.ListView();
			this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
			this.searchPathPage = new System.Windows.Forms.TabPage();
			this.SearchPathList = new System.Windows.Forms.ListView();
			this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
			this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
			this.corePage = new System.Windows.Forms.TabPage();
			this.chkUseCoreLibraries = new System.Windows.Forms.CheckBox();
			this.browseButton = new System.Windows.Forms.Button();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.okButton = new System.Windows.Forms.Button();
			this.cancelButton = new System.Windows.Forms.Button();
			this.helpButton = new System.Windows.Forms.Button();
			this.DisplayPath = new System.Windows.Forms.CheckBox();
			this.AssemblyTextBox = new System.Windows.Forms.TextBox();
			this.AddToSystemPaths = new System.Windows.Forms.CheckBox();
			this.AddToTestplanPaths = new System.Windows.Forms.CheckBox();
			this.label1 = new System.Windows.Forms.Label();
			this.toolTip1 = new System.Windows.Forms.ToolTip( this.components );
			this.helpProvider1 = new System.Windows.Forms.HelpProvider();
			this.tabControl1.SuspendLayout();
			this.gacPage.SuspendLayout();
			this.searchPathPage.SuspendLayout();
			this.corePage.SuspendLayout();
			this.SuspendLayout();
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add( this.gacPage );
			this.tabControl1.Controls.Add( this.searchPathPage );
			this.tabControl1.Controls.Add( this.corePage );
			resources.ApplyResources( this.tabControl1, "tabControl1" );
			this.tabControl1.Name = "tabControl1";
			this.tabControl1.SelectedIndex = 0;
			this.helpProvider1.SetShowHelp( this.tabControl1, ( (bool)( resources.GetObject( "tabControl1.ShowHelp" ) ) ) );
			this.tabControl1.SelectedIndexChanged += new System.EventHandler(this.PageIndexChanged);
			// 
			// gacPage
			// 
			this.gacPage.Controls.Add( this.GACList );
			resources.ApplyResources( this.gacPage, "gacPage" );
			this.gacPage.Name = "gacPage";
			this.helpProvider1.SetShowHelp( this.gacPage, ( (bool)( resources.GetObject( "gacPage.ShowHelp" ) ) ) );
			// 
			// GACList
			// 
			this.GACList.Activation = System.Windows.Forms.ItemActivation.OneClick;
			this.GACList.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.GACList.Columns.AddRange( new System.Windows.Forms.ColumnHeader[] {
																					   this.columnHeader1,
																					   this.columnHeader2,
																					   this.columnHeader3,
																					   this.columnHeader4} );
			this.GACList.FullRowSelect = true;
			this.GACList.HideSelection = false;
			resources.ApplyResources( this.GACList, "GACList" );
			this.GACList.MultiSelect = false;
			this.GACList.Name = "GACList";
			this.helpProvider1.SetShowHelp( this.GACList, ( (bool)( resources.GetObject( "GACList.ShowHelp" ) ) ) );
			this.GACList.UseCompatibleStateImageBehavior = false;
			this.GACList.View = System.Windows.Forms.View.Details;
			// 
			// columnHeader1
			// 
			resources.ApplyResources( this.columnHeader1, "columnHeader1" );
			// 
			// columnHeader2
			// 
			resources.ApplyResources( this.columnHeader2, "columnHeader2" );
			// 
			// columnHeader3
			// 
			resources.ApplyResources( this.columnHeader3, "columnHeader3" );
			// 
			// columnHeader4
			// 
			resources.ApplyResources( this.columnHeader4, "columnHeader4" );
			// 
			// searchPathPage
			// 
			this.searchPathPage.Controls.Add( this.SearchPathList );
			resources.ApplyResources( this.searchPathPage, "searchPathPage" );
			this.searchPathPage.Name = "searchPathPage";
			this.helpProvider1.SetShowHelp( this.searchPathPage, ( (bool)( resources.GetObject( "searchPathPage.ShowHelp" ) ) ) );
			// 
			// SearchPathList
			// 
			this.SearchPathList.Activation = System.Windows.Forms.ItemActivation.OneClick;
			this.SearchPathList.Columns.AddRange( new System.Windows.Forms.ColumnHeader[] {
																							  this.columnHeader5,
																							  this.columnHeader6} );
			this.SearchPathList.FullRowSelect = true;
			this.SearchPathList.HideSelection = false;
			resources.ApplyResources( this.SearchPathList, "SearchPathList" );
			this.SearchPathList.MultiSelect = false;
			this.SearchPathList.Name = "SearchPathList";
			this.helpProvider1.SetShowHelp( this.SearchPathList, ( (bool)( resources.GetObject( "SearchPathList.ShowHelp" ) ) ) );
			this.SearchPathList.UseCompatibleStateImageBehavior = false;
			this.SearchPathList.View = System.Windows.Forms.View.Details;
			// 
			// columnHeader5
			// 
			resources.ApplyResources( this.columnHeader5, "columnHeader5" );
			// 
			// columnHeader6
			// 
			resources.ApplyResources( this.columnHeader6, "columnHeader6" );
			// 
			// corePage
			// 
			this.corePage.Controls.Add( this.chkUseCoreLibraries );
			resources.ApplyResources( this.corePage, "corePage" );
			this.corePage.Name = "corePage";
			this.helpProvider1.SetShowHelp( this.corePage, ( (bool)( resources.GetObject( "corePage.ShowHelp" ) ) ) );
			// 
			// chkUseCoreLibraries
			// 
			resources.ApplyResources( this.chkUseCoreLibraries, "chkUseCoreLibraries" );
			this.chkUseCoreLibraries.Name = "chkUseCoreLibraries";
			this.helpProvider1.SetShowHelp( this.chkUseCoreLibraries, ( (bool)( resources.GetObject( "chkUseCoreLibraries.ShowHelp" ) ) ) );
			this.chkUseCoreLibraries.CheckedChanged += new System.EventHandler(this.chkUseCoreLibraries_CheckedChanged);
			// 
			// browseButton
			// 
			resources.ApplyResources( this.browseButton, "browseButton" );
			this.browseButton.Name = "browseButton";
			this.helpProvider1.SetShowHelp( this.browseButton, ( (bool)( resources.GetObject( "browseButton.ShowHelp" ) ) ) );
			this.browseButton.Click += new System.EventHandler(this.browseButton_Click);
			// 
			// okButton
			// 
			this.okButton.DialogResult = System.Windows.Forms.DialogResult.OK;
			resources.ApplyResources( this.okButton, "okButton" );
			this.okButton.Name = "okButton";
			this.helpProvider1.SetShowHelp( this.okButton, ( (bool)( resources.GetObject( "okButton.ShowHelp" ) ) ) );
			this.okButton.Click += new System.EventHandler(this.okButton_Click);
			// 
			// cancelButton
			// 
			this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			resources.ApplyResources( this.cancelButton, "cancelButton" );
			this.cancelButton.Name = "cancelButton";
			this.helpProvider1.SetShowHelp( this.cancelButton, ( (bool)( resources.GetObject( "cancelButton.ShowHelp" ) ) ) );
			// 
			// helpButton
			// 
			resources.ApplyResources( this.helpButton, "helpButton" );
			this.helpButton.Name = "helpButton";
			this.helpProvider1.SetShowHelp( this.helpButton, ( (bool)( resources.GetObject( "helpButton.ShowHelp" ) ) ) );
			this.helpButton.Click += new System.EventHandler(this.helpButton_Click);
			// 
			// DisplayPath
			// 
			resources.ApplyResources( this.DisplayPath, "DisplayPath" );
			this.DisplayPath.Name = "DisplayPath";
			this.helpProvider1.SetShowHelp( this.DisplayPath, ( (bool)( resources.GetObject( "DisplayPath.ShowHelp" ) ) ) );
			this.DisplayPath.CheckedChanged += new System.EventHandler(this.DisplayPath_CheckedChanged);
			// 
			// AssemblyTextBox
			// 
			resources.ApplyResources( this.AssemblyTextBox, "AssemblyTextBox" );
			this.AssemblyTextBox.Name = "AssemblyTextBox";
			this.AssemblyTextBox.ReadOnly = true;
			this.helpProvider1.SetShowHelp( this.AssemblyTextBox, ( (bool)( resources.GetObject( "AssemblyTextBox.ShowHelp" ) ) ) );
			// 
			// AddToSystemPaths
			// 
			resources.ApplyResources( this.AddToSystemPaths, "AddToSystemPaths" );
			this.AddToSystemPaths.Name = "AddToSystemPaths";
			this.helpProvider1.SetShowHelp( this.AddToSystemPaths, ( (bool)( resources.GetObject( "AddToSystemPaths.ShowHelp" ) ) ) );
			// 
			// AddToTestplanPaths
			// 
			resources.ApplyResources( this.AddToTestplanPaths, "AddToTestplanPaths" );
			this.AddToTestplanPaths.Name = "AddToTestplanPaths";
			this.helpProvider1.SetShowHelp( this.AddToTestplanPaths, ( (bool)( resources.GetObject( "AddToTestplanPaths.ShowHelp" ) ) ) );
			// 
			// label1
			// 
			resources.ApplyResources( this.label1, "label1" );
			this.label1.Name = "label1";
			this.helpProvider1.SetShowHelp( this.label1, ( (bool)( resources.GetObject( "label1.ShowHelp" ) ) ) );
			// 
			// $this
			// 
			resources.ApplyResources( this, "$this" );
			this.Controls.Add( this.label1 );
			this.Controls.Add( this.AddToTestplanPaths );
			this.Controls.Add( this.AddToSystemPaths );
			this.Controls.Add( this.AssemblyTextBox );
			this.Controls.Add( this.DisplayPath );
			this.Controls.Add( this.helpButton );
			this.Controls.Add( this.cancelButton );
			this.Controls.Add( this.okButton );
			this.Controls.Add( this.browseButton );
			this.Controls.Add( this.tabControl1 );
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "AssemblySelectorForm";
			this.helpProvider1.SetShowHelp( this, ( (bool)( resources.GetObject( "$this.ShowHelp" ) ) ) );
			this.ShowInTaskbar = false;
			this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
			this.Load += new System.EventHandler(this.AssemblySelectorForm_Load);
			this.HelpRequested += new System.Windows.Forms.HelpEventHandler(this.AssHelpRequested);
			this.tabControl1.ResumeLayout(false);
			this.gacPage.ResumeLayout(false);
			this.searchPathPage.ResumeLayout(false);
			this.corePage.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion

		/// <summary>
		/// GetAssemblyName reads the file's manifest without loading it for execution. Any
		/// exception, such as a non-managed image, a missing file or a denied read, gives false.
		/// </summary>
		private bool IsAssembly(string asmFile)
		{
			try
			{
				System.Reflection.AssemblyName.GetAssemblyName(asmFile);
			}
			catch(BadImageFormatException)
			{
				return false;
			}
			catch(Exception)
			{
				return false;
			}

			return true;
		}

		/// <summary>
		/// Copies the name, version, culture and public key token out of the cache's native name
		/// object into a managed AssemblyName.
		/// </summary>
		private AssemblyName GetAssemblyName(IAssemblyName nameRef)
		{
			AssemblyName assemblyName = new AssemblyName();

			assemblyName.Name= AssemblyCache.GetName(nameRef);
			assemblyName.Version = AssemblyCache.GetVersion(nameRef);
			assemblyName.CultureInfo = AssemblyCache.GetCulture(nameRef);
			assemblyName.SetPublicKeyToken(AssemblyCache.GetPublicKeyToken(nameRef));

			return assemblyName;
		}

		/// <summary>
		/// GetNextAssembly returns 0 while entries remain. Each row gets five subitems: name,
		/// version, culture ("neutral" when the culture name is empty), token in hex and display
		/// name. Only four column headers exist, so the display name is not shown, but
		/// GACList_ItemActivated reads it at index 4.
		/// </summary>
		private void LoadGACAssemblies()
		{
			if (m_bLoadedGACAssemblies)
			{
				return;
			}

			GACList.Items.Clear();

			IAssemblyName assemblyNameRef;
			AssemblyName assemblyName;

			IAssemblyEnum assemblyEnum = AssemblyCache.CreateGACEnum();

			while(AssemblyCache.GetNextAssembly(assemblyEnum, out assemblyNameRef) == 0)
			{
				 assemblyName = GetAssemblyName(assemblyNameRef);

				 ListViewItem asmItem = new ListViewItem(assemblyName.Name);

				 asmItem.SubItems.Add(assemblyName.Version.ToString());

				 string culture = assemblyName.CultureInfo.Name;
				 if (culture == "")
				 {
					 culture = "neutral";
				 }

				 asmItem.SubItems.Add(culture);

				 StringBuilder builder = new StringBuilder();
				 byte[] publicKey = assemblyName.GetPublicKeyToken();
				 for(int i = 0; i < publicKey.GetLength(0); ++i)
				 {
					 // Two lowercase hex digits per byte, so a token of bytes 0xB7, 0x7A becomes
					 // "b77a".
					 builder.Append(string.Format("{0:x2}", publicKey[i]));
				 }

				 asmItem.SubItems.Add(builder.ToString());

				// nChars is passed in as the buffer capacity in characters, matching the
				// StringBuilder's 1024; flags 0 requests the default display-name form.
				uint nChars = 1024;
				StringBuilder displayName = new StringBuilder(1024);
				assemblyNameRef.GetDisplayName(displayName, ref nChars, (ASM_DISPLAY_FLAGS)0);

				asmItem.SubItems.Add(displayName.ToString());

				GACList.Items.Add(asmItem);
			}
			 
			for(int i = 0, numColumns = GACList.Columns.Count; i < numColumns; ++i)
			{
				// A width of -1 sizes each column to its longest item.
				GACList.Columns[i].Width = -1;
			}

			m_bLoadedGACAssemblies = true;

			GACList.Refresh();
		}

		/// <summary>
		/// Layer entries are indexed from 1 through the layer size inclusive. Each entry is
		/// expanded, trimmed, stripped of doubled separators and trailing separators, then keyed by
		/// the hash of its lowercase form. For example, "  C:\Libs\\Sub\ " becomes "C:\Libs\Sub"
		/// with key "c:\libs\sub".GetHashCode(). A key already present keeps its first path.
		/// </summary>
		private void UpdateTableWithLayer(IntPtr layer, Hashtable table)
		{
			int numEntries = UtaCore.UtaFPathLayerGetSize(layer);
			for (int i = 1; i <= numEntries; ++i)
			{
				string searchPathDir = UtaCore.UtaFPathLayerGetDir(layer, i);
				string expandedPath = UtaCore.UtaFPathExpandPath(searchPathDir);
				
				// strip off leading/trailing blanks
				expandedPath = expandedPath.Trim();

				// replace any multiple instances of backslash "\"
				// with a single occurrence
				expandedPath = expandedPath.Replace("\\\\", "\\");

				// strip off trailing "\" character(s)
				while (expandedPath.EndsWith("\\"))
				{
					expandedPath = expandedPath.Substring(0, expandedPath.Length - 1);
				}

				int hash;
				// convert to lower case BEFORE getting hash key
				hash = expandedPath.ToLower().GetHashCode();
				if (!table.ContainsKey(hash))
				{
					table.Add(hash, expandedPath);
				}
			}

		}
		
		/// <summary>
		/// Both tables are rebuilt from scratch on each call. With no search-path category the
		/// method returns before setting the loaded flag, so callers see empty tables and try again
		/// later. The test-plan layer is read only when a test plan is loaded.
		/// </summary>
		private void LoadSearchPathDirectories()
		{
			SystemLayerDirTable  = new Hashtable();
			TestplanLayerDirTable = new Hashtable();

			// get handle to the category node that contains the search path layer entries
			System.IntPtr cat =UtaCore.UtaFPathRegFindCategoryByType((int)CategoryType.SEARCHPATH);
			if (cat == System.IntPtr.Zero)
			{
				return;
			}

			System.IntPtr layer;

			if (m_bTestplanLoaded)
			{
				// get handle to the TESTPLAN layer in the node

				layer= UtaCore.UtaFPathCategoryFindLayerByType(cat, 
					(int)DV_LAYER_TYPE.DV_TESTPLAN_LAYER_TYPE); 
				if (layer != System.IntPtr.Zero)
				{
					UpdateTableWithLayer(layer, TestplanLayerDirTable);
				}
			}

			// get handle to the SYSTEM layer in the node
			System.IntPtr systemLayer =UtaCore.UtaFPathCategoryFindLayerByType(cat, 
				(int)DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE); 
			if (systemLayer != System.IntPtr.Zero)
			{
				UpdateTableWithLayer(systemLayer, SystemLayerDirTable);
			}
			
			// Driver directories go into the same tables as ordinary ones. A missing driver
			// category returns before the loaded flag is set, so the tables are rebuilt on the
			// next call.
			if (m_bUseInstDrvrPaths)
			{
				// get handle to the category node that contains the driver search path layer entries
				System.IntPtr drvrCat =UtaCore.UtaFPathRegFindCategoryByType((int)CategoryType.DRIVERSEARCHPATH);
				if (drvrCat == System.IntPtr.Zero)
				{
					return;
				}
				if (m_bTestplanLoaded)
				{
					// get handle to the TESTPLAN layer in the node
					System.IntPtr drvrLayer = UtaCore.UtaFPathCategoryFindLayerByType(drvrCat, 
							(int)DV_LAYER_TYPE.DV_TESTPLAN_LAYER_TYPE); 
					if (drvrLayer != System.IntPtr.Zero)
					{
						UpdateTableWithLayer(drvrLayer, TestplanLayerDirTable);
					}
				}

				// get handle to the SYSTEM layer in the node
				systemLayer = UtaCore.UtaFPathCategoryFindLayerByType(drvrCat, 
					(int)DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE); 
				if (systemLayer != System.IntPtr.Zero)
				{
					UpdateTableWithLayer(systemLayer, SystemLayerDirTable);
				}
			}

			m_bLoadedSearchPathDirs = true;
		}

		/// <summary>
		/// Only top-level *.dll files are scanned, and each must pass IsAssembly. The first row
		/// with a given short name wins, so scanning order sets precedence: test-plan directories
		/// before system ones, and entries within a layer in order. Per-file exceptions are
		/// swallowed so one bad file does not stop the scan.
		/// </summary>
		private void AddFilesInSearchPathDirToList(string directory)
		{
			string[] assemblyFiles = Directory.GetFiles(directory, "*.dll"); 
			for (int i = 0, numFiles = assemblyFiles.GetLength(0); i < numFiles; ++i)
			{
				string file = assemblyFiles[i];

				try
				{
					if (IsAssembly(file))
					{
						int  lastIndex = file.LastIndexOf(Path.DirectorySeparatorChar) + 1;
						string shortFileName = file.Substring(lastIndex);
						if (!FileExistsInSearchPathList(shortFileName))
						{
							ListViewItem asmItem = new ListViewItem(shortFileName);
							asmItem.SubItems.Add(directory);
							SearchPathList.Items.Add(asmItem);
						}
					}
				}
				catch(Exception)
				{
				}
			}
		}

		/// <summary>
		/// The directory tables must exist first, because the system pass skips directories already
		/// present in TestplanLayerDirTable.
		/// </summary>
		private void LoadFoundAssemblies()
		{
			if (m_bLoadedFoundAssemblies)
			{
				return;
			}

			SearchPathList.Items.Clear();

			if (!m_bLoadedSearchPathDirs)
			{
				LoadSearchPathDirectories();
			}

			// get handle to the category node that contains the search path layer entries
			System.IntPtr cat =UtaCore.UtaFPathRegFindCategoryByType((int)CategoryType.SEARCHPATH);
			if (cat == System.IntPtr.Zero)
			{
				return;
			}

			if (m_bTestplanLoaded)
			{
				// find TESTPLAN layer for the search path category entry
				System.IntPtr layer = UtaCore.UtaFPathCategoryFindLayerByType(
					cat, (int)DV_LAYER_TYPE.DV_TESTPLAN_LAYER_TYPE);
				if (layer != System.IntPtr.Zero)
				{
					int numEntries = UtaCore.UtaFPathLayerGetSize(layer);
					for (int i = 1; i <= numEntries; ++i)
					{
						string searchPathDir = UtaCore.UtaFPathLayerGetDir(layer, i);
						string expandedPath =UtaCore.UtaFPathExpandPath(searchPathDir);

						if (Directory.Exists(expandedPath))
						{
							AddFilesInSearchPathDirToList(expandedPath);
						}
					
					}
				}
			}

			// find SYSTEM layer for the search path category entry
			System.IntPtr systemLayer =UtaCore.UtaFPathCategoryFindLayerByType(cat, (int)DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE); 
			if (systemLayer != System.IntPtr.Zero)
			{
				int numEntries = UtaCore.UtaFPathLayerGetSize(systemLayer);
				for (int i = 1; i <= numEntries; ++i)
				{ 
					string searchPathDir = UtaCore.UtaFPathLayerGetDir(systemLayer, i);
					string expandedPath =UtaCore.UtaFPathExpandPath(searchPathDir);
				
					// if the search path entry exists in both TESTPLAN and SYSTEM layers,
					// only use the TESTPLAN version)
					int hashCode = expandedPath.ToLower().GetHashCode();
					// The key here comes from the expanded path without the trimming and separator
					// cleanup that UpdateTableWithLayer applies. A system entry is skipped only
					// when it expands, ignoring case, to exactly the stored test-plan path.
					if (!(TestplanLayerDirTable.ContainsKey(hashCode)) && Directory.Exists(expandedPath))
					{
						AddFilesInSearchPathDirToList(expandedPath);
					}
				}
			}

			for (int i = 0, numColumns = SearchPathList.Columns.Count; i < numColumns; ++i)
			{
				SearchPathList.Columns[i].Width = -1;
			}

			SearchPathList.Refresh();

			m_bLoadedFoundAssemblies = true;
		}

		/// <summary>
		/// Linear, case-sensitive comparison against the file-name column; it keeps the
		/// first-found-wins rule of AddFilesInSearchPathDirToList.
		/// </summary>
		private bool FileExistsInSearchPathList(string findFileName)
		{
			ListView.ListViewItemCollection items = SearchPathList.Items;
			for (int i = 0, numItems = items.Count; i < numItems; ++i)
			{
				string fileName = items[i].SubItems[0].Text;
				if (findFileName == fileName)
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Returns the directory column of the first row whose file name matches exactly, or an
		/// empty string when none does.
		/// </summary>
		private string GetFileNameDirInSearchPathList(string findFileName)
		{
			ListView.ListViewItemCollection items = SearchPathList.Items;
			for (int i = 0, numItems = items.Count; i < numItems; ++i)
			{
				string fileName = items[i].SubItems[0].Text;
				if (findFileName == fileName)
				{
					return items[i].SubItems[1].Text;
				}
			}

			return "";
		}

		/// <summary>
		/// Any page other than the GAC page, including the core page, loads the search-path list.
		/// The wait cursor covers what may be a slow directory scan.
		/// </summary>
		private void UpdateDisplay()
		{
			Cursor.Current = Cursors.WaitCursor;
			string selectedPageName = tabControl1.TabPages[tabControl1.SelectedIndex].Name;

			if (selectedPageName == this.gacPage.Name)
			{
				LoadGACAssemblies();
			}
			else
			{
				//  search path
				LoadFoundAssemblies();
			}

			Cursor.Current = Cursors.Default;
		}
		
		/// <summary>
		/// AssemblyName must be set before the form is shown, because LastIndexOf would throw on
		/// null. A directory separator after the first character means the caller passed a path, so
		/// the path option starts enabled and checked.
		/// </summary>
		private void AssemblySelectorForm_Load(object sender, System.EventArgs e)
		{
			UpdateDisplay();

			// display selected assembly name
			AssemblyTextBox.Text = m_AssemblyName;

			// see if assembly already had a path appened to it
			int lastIndex = m_AssemblyName.LastIndexOf(Path.DirectorySeparatorChar);
			if (lastIndex > 0)
			{
				DisplayPath.Enabled = true;
				DisplayPath.Checked = true;
			}
			this.Refresh();
		}

		private void PageIndexChanged(object sender, System.EventArgs e)
		{
			UpdateDisplay();
		}

		private void browseButton_Click(object sender, System.EventArgs e)
		{	
			// Files that are not assemblies never get here, because openFileDialog1_FileOk cancels
			// the dialog for them.
			DialogResult result = openFileDialog1.ShowDialog();
			if (result == DialogResult.OK)
			{

				// Unchecking the core option comes first: its handler may clear m_AssemblyName
				// while the core page is shown, and the next lines then overwrite it.
				chkUseCoreLibraries.Checked = false;

				string selectedAssembly = openFileDialog1.FileName;
				m_AssemblyName = selectedAssembly;

				if (!m_bLoadedSearchPathDirs)
				{
					LoadSearchPathDirectories();
				}

				foreach (ListViewItem item in SearchPathList.SelectedItems)
					item.Selected = false;

				foreach (ListViewItem item in GACList.SelectedItems)
					item.Selected = false;

				// Example: "C:\Libs\Foo.dll" gives lastIndex 8, shortName "Foo.dll" and path
				// "C:\Libs", which has no trailing separator and so matches the normalized table
				// keys.
				int lastIndex = selectedAssembly.LastIndexOf(Path.DirectorySeparatorChar) + 1;
				string shortName = selectedAssembly.Substring(lastIndex);
				string path = selectedAssembly.Substring(0, lastIndex - 1);

				bool bFoundInSystemLayerDirs = SystemLayerDirTable.ContainsKey(path.ToLower().GetHashCode());
				bool bFoundInTPLayerDirs = false;
				if (m_bTestplanLoaded)
				{
					bFoundInTPLayerDirs = TestplanLayerDirTable.ContainsKey(path.ToLower().GetHashCode());
				}

				string selectedPageName = tabControl1.TabPages[tabControl1.SelectedIndex].Name;

				// For search path, and selected path was found in search path directories
				// AND, the selected page is only DisplayPaths 
				// Go ahead and select it in the list box.
				if (bFoundInSystemLayerDirs || bFoundInTPLayerDirs)
				{
					// Only the short name is shown because the directory is already on a search
					// path, but m_AssemblyName keeps the full path here.
					AssemblyTextBox.Text = shortName;
					DisplayPath.Enabled = false;
					DisplayPath.Checked = false;
					
					if (selectedPageName == this.searchPathPage.Name)
					{
						foreach (ListViewItem item in SearchPathList.Items)
						{
							// CompareTo is case-sensitive, so the row is selected only when both
							// name and directory match the list text exactly.
							if (
								(shortName.CompareTo(item.Text) == 0)
								&&
								(path.CompareTo(item.SubItems[1].Text) == 0)
								)
							{
								item.Selected = true;
								break;
							}

						}
					}
				}
				else
				{
					// The directory is on no search path, so the full path is shown and the path
					// option starts checked; the user may uncheck it to keep only the name.
					AssemblyTextBox.Text = m_AssemblyName;
					DisplayPath.Enabled = true;
					DisplayPath.Checked = true;
				}
	
				// default with disable path with checkboxes checked
				EnableAddPathCheckBoxes(bFoundInSystemLayerDirs, bFoundInTPLayerDirs);
			}
		}

		/// <summary>
		/// The add options are enabled only when the directory is on neither layer, and the
		/// test-plan option also needs a loaded test plan. Both are always left unchecked, so
		/// adding a path is opt-in.
		/// </summary>
		private void EnableAddPathCheckBoxes(bool bInSysLayerDirs, bool bInTPLayerDirs)
		{			
			if (!bInSysLayerDirs && ! bInTPLayerDirs)
			{
				AddToSystemPaths.Enabled = true;
				AddToSystemPaths.Checked = false;
			}
			else
			{
				AddToSystemPaths.Enabled = false;
				AddToSystemPaths.Checked = false;
			}

			if (m_bTestplanLoaded && !bInSysLayerDirs && !bInTPLayerDirs)
			{
				AddToTestplanPaths.Enabled = true;
				AddToTestplanPaths.Checked = false;
			}
			else
			{
				AddToTestplanPaths.Enabled = false;
				AddToTestplanPaths.Checked = false;
			}
		}

		private void openFileDialog1_FileOk(object sender, 
			System.ComponentModel.CancelEventArgs e)
		{
			string selFileName = openFileDialog1.FileName;

			bool bIsValidAssembly = false;
			try
			{
				bIsValidAssembly = IsAssembly(selFileName);
			}
			catch(Exception)
			{
				bIsValidAssembly = false;
			}
			
			if (!bIsValidAssembly)
			{
				// Cancelling keeps the dialog open; the message formats INVALID_ASSEMBLY with the
				// short file name as its argument.
				e.Cancel = true;

				int len = selFileName.Length;
				int lastIndex = selFileName.LastIndexOf(Path.DirectorySeparatorChar) + 1;
				string shortFile = selFileName.Substring(lastIndex, len-lastIndex);

				string errorMsg = string.Format(resourceManager.GetString("INVALID_ASSEMBLY"), shortFile);

				MessageBox.Show(this, errorMsg, "Invalid File", 
					MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
			}
		}

		/// <summary>
		/// okButton has DialogResult OK, so the form closes after this handler whichever way it
		/// returns.
		/// </summary>
		private void okButton_Click(object sender, System.EventArgs e)
		{
			// check if no path to be added to and display path not selected
			// and no path options checkboxes
			if (!DisplayPath.Enabled && !AddToSystemPaths.Enabled && !AddToTestplanPaths.Enabled)
			{
				// then select option is a straight select so return	
				return;
			}

			string shortFile;
			string path;
			// Example: "C:\Libs\Foo.dll" gives shortFile "Foo.dll" and path "C:\Libs". A bare name
			// gives an empty path, and a trailing separator gives an empty short name.
			int lastIndex = m_AssemblyName.LastIndexOf(Path.DirectorySeparatorChar) + 1;
			// No separator gives -1 + 1 = 0, so the whole name is the short file and the path is
			// empty.
			if (lastIndex <= 0)
			{
				shortFile = m_AssemblyName;
				path = "";
			}
			else if (lastIndex >= m_AssemblyName.Length)
			{
				shortFile = "";
				path = m_AssemblyName;
			}
			else
			{
				shortFile = m_AssemblyName.Substring(lastIndex);
				path = m_AssemblyName.Substring(0, lastIndex -1);
			}
			
			if (!DisplayPath.Checked)
			{
				// With the path option unchecked, only the short file name is returned.
				m_AssemblyName = shortFile;
			}

			if (AddToSystemPaths.Checked || AddToTestplanPaths.Checked)
			{
				// A missing or empty directory stops here, after the name may already have been
				// shortened, so nothing is added.
				if (!Directory.Exists(path))
				{
					return;
				}

				// get handle to the category node that contains the search path layer entries
				System.IntPtr cat =UtaCore.UtaFPathRegFindCategoryByType((int)CategoryType.SEARCHPATH);
				if (cat == System.IntPtr.Zero)
				{
					return;
				}

				if (AddToSystemPaths.Checked)
				{
					IntPtr layer = UtaCore.UtaFPathCategoryFindLayerByType(cat, (int)DV_LAYER_TYPE.DV_SYSTEM_LAYER_TYPE); 
					if (layer != System.IntPtr.Zero)
					{
						// Recorded so the caller can read it from AddedSysDirPath; the in-memory
						// directory tables are not updated.
						m_AddedSysDirPath = path;
						UtaCore.UtaFPathLayerAddHeadDir(layer, path);
					}
				}

				if (AddToTestplanPaths.Checked)
				{
					IntPtr layer = UtaCore.UtaFPathCategoryFindLayerByType(cat, (int)DV_LAYER_TYPE.DV_TESTPLAN_LAYER_TYPE); 
					if (layer != System.IntPtr.Zero)
					{
						m_AddedTpDirPath = path;
						UtaCore.UtaFPathLayerAddHeadDir(layer, path);
					}
				}
			}
		}

		/// <summary>
		/// Set by the caller before showing the form, since the Load handler reads it, and read
		/// back after OK.
		/// </summary>
		public string AssemblyName
		{
			get
			{
				return m_AssemblyName;
			}
			set
			{
				m_AssemblyName = value;
			}
		}
		
		public string AddedSysDirPath
		{
			get
			{
				return m_AddedSysDirPath;
			}
			set
			{
				m_AddedSysDirPath = value;
			}
		}

		public string AddedTpDirPath 
		{
			get
			{
				return m_AddedTpDirPath;
			}
			set
			{
				m_AddedTpDirPath = value;
			}
		}

		/// <summary>
		/// Controls whether driver search-path directories are merged into the directory tables.
		/// </summary>
		public bool ShowDriverPaths
		{
			get
			{
				return m_bUseInstDrvrPaths;
			}
			set
			{
				m_bUseInstDrvrPaths = value;
			}
		}
		
		private void GACList_ItemActivated(object sender, System.EventArgs e)
		{
			// Unchecking the core option first stops its handler from clearing the name after it
			// has been set.
			this.chkUseCoreLibraries.Checked = false;

			int index = GACList.SelectedIndices[0];
			// The fifth subitem holds the cache display name, so a GAC pick yields a full assembly
			// identity rather than a file name.
			m_AssemblyName = GACList.Items[index].SubItems[4].Text;
			AssemblyTextBox.Text = m_AssemblyName;
			DisplayPath.Enabled = false;
			AddToSystemPaths.Enabled = false;
			AddToTestplanPaths.Enabled = false;		

			DisplayPath.Checked = false;
			AddToSystemPaths.Checked = false;
			AddToTestplanPaths.Checked = false;		
		}

		private void SearchPathList_ItemActivated(object sender, System.EventArgs e)
		{
			ListView.SelectedListViewItemCollection selItems = SearchPathList.SelectedItems;
			int numItems = selItems.Count;

			// ItemActivate can fire with nothing selected, so an empty selection is ignored.
			if (numItems < 1)
			{
				return;
			}

			this.chkUseCoreLibraries.Checked = false;

			string shortFile = selItems[0].SubItems[0].Text;
			// Only the short name is kept; the directory is already on a search path, so the path
			// options are turned off.
			m_AssemblyName = shortFile;
			AssemblyTextBox.Text = shortFile;
			DisplayPath.Enabled = false;
			AddToSystemPaths.Enabled = false;
			AddToTestplanPaths.Enabled = false;		

			DisplayPath.Checked = false;
			AddToSystemPaths.Checked = false;
			AddToTestplanPaths.Checked = false;	
		}

		private void ListView_DoubleClick(object sender, System.EventArgs e)
		{
			// PerformClick runs okButton_Click, and the button's DialogResult then closes the
			// form.
			okButton.PerformClick();
		}

		/// <summary>
		/// When checked, a bare name is resolved to the first search-path directory listing it; for
		/// example, "Foo.dll" listed under "C:\Libs" becomes "C:\Libs\Foo.dll". When unchecked,
		/// only the text box shows the short name, and the actual trim happens in okButton_Click.
		/// </summary>
		private void DisplayPath_CheckedChanged(object sender, System.EventArgs e)
		{
			bool bInSysLayerDirs = false;
			bool bInTPLayerDirs = false;

			if(DisplayPath.Checked)
			{	
				if (!m_bLoadedSearchPathDirs)
				{
					LoadSearchPathDirectories();
				}

				// get the path from m_AssemblyName
				int lastIndex = m_AssemblyName.LastIndexOf(Path.DirectorySeparatorChar);

				string path = "";
				if (lastIndex < 0)
				{
					// not an absolute path, so try and find it in the search path list
					// if its there, get the path, else do nothing
					path = GetFileNameDirInSearchPathList(m_AssemblyName);
					if (path != "")
					{
						m_AssemblyName = path + Path.DirectorySeparatorChar + m_AssemblyName;
					}
				}
				else
				{
					// The separator is excluded, so the path has the same form as the normalized
					// table values.
					path = m_AssemblyName.Substring(0, lastIndex);
				}
				AssemblyTextBox.Text = m_AssemblyName;

				// check path found in search path layer
				if (path == "")
				{ 
					// An unresolved bare name leaves the add checkboxes as they were.
					return;
				}

				bInSysLayerDirs = SystemLayerDirTable.ContainsKey(path.ToLower().GetHashCode());
				if (m_bTestplanLoaded)
				{
					bInTPLayerDirs = TestplanLayerDirTable.ContainsKey(path.ToLower().GetHashCode());
				}

				EnableAddPathCheckBoxes(bInSysLayerDirs, bInTPLayerDirs);
			}
			else
			{
				// Disable adding path to search path as well since
				// if we are just putting the name we were not going
				// to put it on the search path in the first place.
				// get the short file name from m_AssemblyName
				int lastIndex = m_AssemblyName.LastIndexOf(Path.DirectorySeparatorChar) + 1;

				string shortFile = m_AssemblyName.Substring(lastIndex);
				AssemblyTextBox.Text = shortFile;
				AddToSystemPaths.Enabled = false;
				AddToTestplanPaths.Enabled = false;		

				AddToSystemPaths.Checked = false;
				AddToTestplanPaths.Checked = false;		
			}
		}

		private void helpButton_Click(object sender, System.EventArgs e)
		{
			Help.ShowHelp( this, "tstexcsl.chm", "Forms/Select_Assembly_box.htm" );
		}

		private void AssHelpRequested ( object sender, System.Windows.Forms.HelpEventArgs hlpevent )
		{
			System.Windows.Forms.Help.ShowHelp( this, "tstexcsl.chm", "Forms/Select_Assembly_box.htm" );
			// Marking the event handled stops the default help processing from also running.
			hlpevent.Handled = true;
		}

		private void chkUseCoreLibraries_CheckedChanged(object sender, System.EventArgs e)
		{
			if (chkUseCoreLibraries.Checked)
			{
				// get the path to core libraries from an int
				Assembly corlib = Assembly.GetAssembly( typeof(System.Int32) );

				String filePath = corlib.CodeBase;
				filePath = new Uri(filePath).LocalPath;

				m_AssemblyName = filePath;
				AssemblyTextBox.Text = m_AssemblyName;

				DisplayPath.Enabled = false;
				AddToSystemPaths.Enabled = false;
				AddToTestplanPaths.Enabled = false;
				// The path option stays checked so the full core-library path is returned on OK.
				DisplayPath.Checked = true;
				AddToSystemPaths.Checked = false;
				AddToTestplanPaths.Checked = false;
			}
			else 
			{
				// check if core page is the one 
				string selectedPageName = tabControl1.TabPages[tabControl1.SelectedIndex].Name;

				// The selection is cleared only while the core page is shown, so the unchecks done
				// by the other handlers on other pages keep their new selection.
				if (selectedPageName == this.corePage.Name)
				{
					DisplayPath.Checked = false;
					m_AssemblyName = "";
					AssemblyTextBox.Text = m_AssemblyName;
				}
			}
		}

		private void AssemblySelectorForm_Resize(object sender, System.EventArgs e)
		{
			// width and height of form should be the same
			Control formThis = (Control)sender;
			Size mySize = formThis.Size;
			if (mySize.Height != formThis.Size.Width)
			{
				formThis.Size = new System.Drawing.Size(formThis.Size.Width, formThis.Size.Width);
			}
		}

		/// <summary>
		/// Orders rows by the text of one subitem column with String.Compare, which is
		/// culture-sensitive and case-sensitive; the parameterless constructor uses the first
		/// column.
		/// </summary>
		[ComVisible(false)]
		public class ListViewItemComparer : IComparer 
		{
			private int col;
			public ListViewItemComparer() 
			{
				col = 0;
			}
			public ListViewItemComparer(int column) 
			{
				col = column;
			}
			public int Compare(object x, object y) 
			{
				return String.Compare(
					((ListViewItem)x).SubItems[col].Text, 
					((ListViewItem)y).SubItems[col].Text);
			}

		}
	

	}
}
