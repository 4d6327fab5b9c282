using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

// General Information about an assembly is controlled through the following 
// set of attributes. Change these attribute values to modify the information
// associated with an assembly.
[assembly: AssemblyTitle("CSharpClient")]
[assembly: AssemblyDescription("Sample client code for Jalbevo WhereIs service")]
[assembly: AssemblyConfiguration("")]
[assembly: AssemblyCompany("Jalbevo Software")]
[assembly: AssemblyProduct("Jalbevo WhereIs")]
[assembly: AssemblyCopyright("Copyright Jalbevo Software 2011")]
[assembly: AssemblyTrademark("")]
[assembly: AssemblyCulture("")]

// Setting ComVisible to false makes the types in this assembly not visible 
// to COM components.  If you need to access a type in this assembly from 
// COM, set the ComVisible attribute to true on that type.
[assembly: ComVisible(false)]

// The following GUID is for the ID of the typelib if this project is exposed to COM
[assembly: Guid("287d9deb-f4e0-42e8-9fcd-be218bdae064")]

// Version information for an assembly consists of the following four values:
//
//      Major Version
//      Minor Version 
//      Build Number
//      Revision
//
[assembly: AssemblyVersion("1.0.0.0")]
[assembly: AssemblyFileVersion("1.0.0.0")]
