<?xml version="1.0" encoding="utf-8"?>
<Testplan Comment="" Version="" Variant="Normal">
  <Preference DataLogCaptureReport="false" DataLogDirectory="" DataLogEnabled="false" DataLogLevel="1" DataLogSampleRate="0" FailCountLimit="0" HaltOnFailure="false" IgnoreFailures="false" LoopMode="2" ReportExceptions="false" ReportFail="true" ReportPass="true" ThreadingTimeoutBehavior="0" ThreadingMarkNonThreadSafe="false" ThreadingForceSequentialMode="false" MultiUUTEnabled="true" Same="0" />
  <Path Category="2" Value="../../bin" />
  <Path Category="5" Value="." />
  <Topology Layer="system" File="" />
  <Topology Layer="fixture" File="" />
  <Position Name="Slot1" XOut="false" />
  <Position Name="Slot2" XOut="false" />
  <Position Name="Slot3" XOut="false" />
  <Position Name="Slot4" XOut="false" />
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
    <Statement Text="test PowerUp" File="" Description="" Summary="" Skip="false" Enabled="true" PassFail="false" OnFailBranchTo="" GenerateUniqueDatalogName="false" DatalogTestNameOverride="" ExecIndFail="false" ExecIndXOut="false" MultiUutControl="3" CurrentUUTView="0" Threaded="false" ThreadLockingMode="0" WaitThreadMaxWaitTime="0" Same="0">
      <SymbolTable Name="TestStepLocals" />
      <SymbolTable Name="TestStepParms" />
      <SymbolTable Name="CallParameters" />
      <Action Name="Execute_Application">
        <Symbol Name="Instance Lifetime" Type="10" Value="PowerUp" />
        <Symbol Name="FileName" Type="3" Value="/bin/sleep" />
        <Symbol Name="Arguments" Type="9" Dims="1" Element="System.String">
          <V>4</V>
        </Symbol>
        <Symbol Name="Visible" Type="18" Value="0" />
        <Symbol Name="WaitTillComplete" Type="18" Value="1" />
        <Symbol Name="Timeout" Type="1" Value="0" />
        <Symbol Name="TimeoutBehavior" Type="1" Value="0" />
      </Action>
    </Statement>
    <Statement Text="test Voltage" File="" Description="" Summary="" Skip="false" Enabled="true" PassFail="false" OnFailBranchTo="" GenerateUniqueDatalogName="false" DatalogTestNameOverride="" ExecIndFail="false" ExecIndXOut="false" MultiUutControl="1" CurrentUUTView="0" Threaded="false" ThreadLockingMode="0" WaitThreadMaxWaitTime="0" Same="0">
      <SymbolTable Name="TestStepLocals" />
      <SymbolTable Name="TestStepParms" />
      <SymbolTable Name="CallParameters" />
      <Action Name="EchoString">
        <Symbol Name="Input" Type="3" Value="5.0,5.1,7.2,4.9" />
        <Limit Output="Result" Type="0" Variant="Normal">
          <Symbol Name="Minimum" Type="2" Value="4.5" />
          <Symbol Name="Maximum" Type="2" Value="5.5" />
        </Limit>
      </Action>
    </Statement>
  </Sequence>
</Testplan>