/*
 * Declares one interface per editor control that C# code can create directly: ComImport together
 * with CoClass makes "new DataEditor()" build a DataEditorClass and hand it back typed as the
 * interface. None of these interfaces adds members of its own. Each inherits its class's default
 * interface and, for the controls that raise events, the matching __X_Event interface, so calls
 * and event subscriptions both go through one variable. The TC-prefixed interfaces inherit only a
 * default interface. EditorEventProviders.cs holds the event providers and the extern events these
 * interfaces lead to.
 */
namespace Agilent.TestExecSL.Interop.CyreLinEditors
{
    using System.Runtime.InteropServices;

    // The coclass interfaces: each names its class's default interface (and its events, where the class has
    // a source), under the default interface's ID, so "new X()" makes an XClass.
    [ComImport, Guid("0D629A4E-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(ComplexEditorClass))]
    public interface ComplexEditor : _ComplexEditor, __ComplexEditor_Event { }

    /// <summary>
    /// DataEditor is one of the types whose events are spelled out in EditorEventProviders.cs.
    /// __DataEditor_EventProvider implements the five __DataEditor_Event events, including the two
    /// named __DataEditor_Event_AcceptEdit and __DataEditor_Event_CancelEdit, and DataEditorClass
    /// declares the same five as extern events.
    /// </summary>
    [ComImport, Guid("0D629A3A-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(DataEditorClass))]
    public interface DataEditor : _DataEditor, __DataEditor_Event { }

    /// <summary>
    /// The Guid here is the interface ID the runtime asks the new object for when it casts it to
    /// this type. If the value does not name an interface the class supports, the cast after
    /// creation fails with InvalidCastException.
    /// </summary>
    [ComImport, Guid("0D629A5F-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(DataTypeSelectorClass))]
    public interface DataTypeSelector : _DataTypeSelector, __DataTypeSelector_Event { }

    [ComImport, Guid("0D629A48-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(InstEditorClass))]
    public interface InstEditor : _InstEditor, __InstEditor_Event { }

    [ComImport, Guid("0D629A54-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(Int32ArrayEditorClass))]
    public interface Int32ArrayEditor : _Int32ArrayEditor, __Int32ArrayEditor_Event { }

    [ComImport, Guid("0D629A36-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(Int32EditorClass))]
    public interface Int32Editor : _Int32Editor, __Int32Editor_Event { }

    [ComImport, Guid("EE68960E-D0D8-4E4E-8039-A1774F08F795"), CoClass(typeof(LifetimeEditorClass))]
    public interface LifetimeEditor : _LifetimeEditor, __LifetimeEditor_Event { }

    [ComImport, Guid("903D4B00-9448-11D6-9C18-00108334478A"), CoClass(typeof(LimitsEditorClass))]
    public interface LimitsEditor : _LimitsEditor, __LimitsEditor_Event { }

    [ComImport, Guid("0D629A65-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(ParameterDialogsClass))]
    public interface ParameterDialogs : _ParameterDialogs, __ParameterDialogs_Event { }

    [ComImport, Guid("477822DE-7472-47AF-84A9-445D04C202F4"), CoClass(typeof(ParmBlockEditorClass))]
    public interface ParmBlockEditor : _ParmBlockEditor, __ParmBlockEditor_Event { }

    [ComImport, Guid("0D629A40-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(ParmFieldEditorClass))]
    public interface ParmFieldEditor : _ParmFieldEditor, __ParmFieldEditor_Event { }

    [ComImport, Guid("0D629A61-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(ParmNameEditorClass))]
    public interface ParmNameEditor : _ParmNameEditor, __ParmNameEditor_Event { }

    [ComImport, Guid("0D629A50-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(PointArrayEditorClass))]
    public interface PointArrayEditor : _PointArrayEditor, __PointArrayEditor_Event { }

    [ComImport, Guid("0D629A3C-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(StringEditorClass))]
    public interface StringEditor : _StringEditor, __StringEditor_Event { }

    [ComImport, Guid("0D629A34-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(SwitchPathEditorClass))]
    public interface SwitchPathEditor : _SwitchPathEditor, __SwitchPathEditor_Event { }

    [ComImport, Guid("0D629A63-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(SymbolDialogsClass))]
    public interface SymbolDialogs : _SymbolDialogs, __SymbolDialogs_Event { }

    [ComImport, Guid("0D629A44-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(SymbolSelectorClass))]
    public interface SymbolSelector : _SymbolSelector, __SymbolSelector_Event { }

    /// <summary>
    /// From here to TCStructEditing, the interfaces inherit no __X_Event interface, so a variable
    /// of these types exposes no events. Subscribing needs a type whose interface list includes
    /// one.
    /// </summary>
    [ComImport, Guid("0D629A5A-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCDialogDataEditingClass))]
    public interface TCDialogDataEditing : _TCDialogDataEditing { }

    [ComImport, Guid("0D629A46-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCDialogDataEditorSiteClass))]
    public interface TCDialogDataEditorSite : _TCDialogDataEditorSite { }

    [ComImport, Guid("0D629A47-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCRuntimeDataEvaluationClass))]
    public interface TCRuntimeDataEvaluation : _TCRuntimeDataEvaluation { }

    [ComImport, Guid("0D629A5C-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCStructEditFieldClass))]
    public interface TCStructEditField : _TCStructEditField { }

    [ComImport, Guid("0D629A5E-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCStructEditFieldEnumsClass))]
    public interface TCStructEditFieldEnums : _TCStructEditFieldEnums { }

    [ComImport, Guid("0D629A5D-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCStructEditFieldsClass))]
    public interface TCStructEditFields : _TCStructEditFields { }

    [ComImport, Guid("0D629A5B-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(TCStructEditingClass))]
    public interface TCStructEditing : _TCStructEditing { }

    /// <summary>
    /// WaveformEditor pairs with __WaveformEditor_Event. Its provider in EditorEventProviders.cs
    /// shows only a finalizer, which unadvises that provider's sinks like the others.
    /// </summary>
    [ComImport, Guid("0D629A42-DB5D-11D4-91A3-0010B5481257"), CoClass(typeof(WaveformEditorClass))]
    public interface WaveformEditor : _WaveformEditor, __WaveformEditor_Event { }

    /// <summary>
    /// The edit area the data editor control offers; the files call none of its members.
    /// </summary>
    public interface _TCEditArea { }
}
