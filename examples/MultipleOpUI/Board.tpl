<Testplan Name="">
  <Variant>Default</Variant>
  <Variant>Normal</Variant>
  <Variant>Extended</Variant>
  <Sequence>Main</Sequence>
  <SymbolTable Name="System">
    <Symbol Name="SerialNumber" Type="sdtString" Description="" ReferenceTable="" ReferenceName=""></Symbol>
    <Symbol Name="ModuleType" Type="sdtString" Description="" ReferenceTable="" ReferenceName=""></Symbol>
  </SymbolTable>
  <SymbolTable Name="TestPlanGlobals" />
  <SymbolTable Name="SequenceLocals" />
  <SymbolTable Name="SequenceParms" />
  <SymbolTable Name="InterfaceParms" />
  <SymbolTable Name="TestStepLocals" />
  <SymbolTable Name="TestStepParms" />
  <Statement Text="test Voltage" FileName="" Name="Voltage" Description="" Summary="" Enabled="true" Skip="false" MultiUutControl="UutControlOnce" CurrentUUTView="0" Threaded="false" ThreadLockingMode="0" WaitThreadMaxWaitTime="0" PassFail="false" OnFailBranchTo="" ExecIndXOut="false" ExecIndFail="false" GenerateUniqueDatalogName="false" DatalogTestNameOverride="" CallTestplanName="" CallSequenceName="" SameParameters="false" SameLimits="false">
    <CallParameters />
    <Action Name="Measure">
      <Symbol Name="Volts" Type="CyrelinUnknown" Description="" ReferenceTable="" ReferenceName="">5.0,5.1,7.2,4.9</Symbol>
      <Limit OutputName="Volts" Type="tpLimitTypeMinMax">
        <Symbol Name="Low" Type="CyrelinUnknown" Description="" ReferenceTable="" ReferenceName="">4.5</Symbol>
        <Symbol Name="High" Type="CyrelinUnknown" Description="" ReferenceTable="" ReferenceName="">5.5</Symbol>
      </Limit>
    </Action>
  </Statement>
  <Preference LoopMode="2" MultiUUTEnabled="true" MultiUUTNumPositions="4" ThreadingTimeoutBehavior="AbortAllThreadsAndRaiseException" ThreadingMarkNonThreadSafe="false" ThreadingForceSequentialMode="false" ReportPass="true" ReportFail="true" ReportExceptions="true" IgnoreFailures="false" HaltOnFailure="false" FailCountLimit="0" DataLogEnabled="false" DataLogLevel="DataLogLevelAll" DataLogSampleRate="0" DataLogDirectory="" DataLogCaptureReport="false" />
  <MultiUUTPath XOut="false">Slot1</MultiUUTPath>
  <MultiUUTPath XOut="false">Slot2</MultiUUTPath>
  <MultiUUTPath XOut="false">Slot3</MultiUUTPath>
  <MultiUUTPath XOut="false">Slot4</MultiUUTPath>
  <Revision Comment="" CurrentVersion="" />
</Testplan>