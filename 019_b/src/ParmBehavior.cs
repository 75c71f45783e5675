/*
 * Bit flags for how a parameter is passed, combinable; for example In | Out is 3.
 */
using Agilent.TestExecSL.Interop.tcobjects;
using System;
using System.Runtime.InteropServices;


[Flags]
enum ParmBehavior
{
    Uninitialized = 0,
    In = 0x0001,
    Out = 0x0002,
    Field = 0x0004
}
