<?xml version="1.0" encoding="utf-8"?>
<Testplan Comment="" Version="" Variant="Normal">
  <Preference DataLogCaptureReport="false" DataLogDirectory="" DataLogEnabled="false" DataLogLevel="1" DataLogSampleRate="0" FailCountLimit="0" HaltOnFailure="false" IgnoreFailures="false" LoopMode="2" ReportExceptions="false" ReportFail="true" ReportPass="true" ThreadingTimeoutBehavior="0" ThreadingMarkNonThreadSafe="false" ThreadingForceSequentialMode="false" MultiUUTEnabled="false" Same="0" />
  <Topology Layer="system" File="" />
  <Topology Layer="fixture" File="" />
  <Variant Name="Extended" Base="Normal" />
  <SymbolTable Name="TestPlanGlobals" />
  <SymbolTable Name="System">
    <Symbol Name="SerialNumber" Type="3" Value="" />
    <Symbol Name="ModuleType" Type="3" Value="" />
  </SymbolTable>
  <Sequence Name="Main">
    <SymbolTable Name="SequenceLocals" />
    <SymbolTable Name="SequenceParms" />
    <SymbolTable Name="InterfaceParms" />
    <Statement Text="test Voltage" File="" Description="" Summary="" Skip="false" Enabled="true" PassFail="false" OnFailBranchTo="" GenerateUniqueDatalogName="false" DatalogTestNameOverride="" ExecIndFail="false" ExecIndXOut="false" MultiUutControl="3" CurrentUUTView="0" Threaded="false" ThreadLockingMode="0" WaitThreadMaxWaitTime="0" Same="0">
      <SymbolTable Name="TestStepLocals" />
      <SymbolTable Name="TestStepParms" />
      <SymbolTable Name="CallParameters" />
      <Action Name="EchoString">
        <Symbol Name="Input" Type="3" Value="5.0" />
        <Limit Output="Result" Type="0" Variant="Normal">
          <Symbol Name="Minimum" Type="2" Value="4.5" />
          <Symbol Name="Maximum" Type="2" Value="5.5" />
        </Limit>
      </Action>
    </Statement>
  </Sequence>
</Testplan>