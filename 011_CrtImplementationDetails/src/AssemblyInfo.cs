using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

// General Information about an assembly is controlled through the following 
// set of attributes. Change these attribute values to modify the information
// associated with an assembly.
[assembly: AssemblyTitle("VB_SimLibs")]
[assembly: AssemblyDescription("Simulation library to make VB simulations")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Norvevo")]
[assembly: AssemblyProduct("DSim Spectra")]
[assembly: AssemblyCopyright("Copyright © Norvevo 2009-2019")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyCulture("")]

// Setting ComVisible to false makes the types in this assembly not visible 
// to COM components.  If you need to access a type in this assembly from 
// COM, set the ComVisible attribute to true on that type.
[assembly: ComVisible(false)]

// Version information for an assembly consists of the following four values:
//
//      Major Version
//      Minor Version 
//      Build Number
//      Revision
//
[assembly: AssemblyVersion("9.0.1.0")]
[assembly: AssemblyFileVersion("9.0.1.0")]
