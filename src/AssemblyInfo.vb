Imports System.Reflection
Imports System.Runtime.InteropServices

' Information about this assembly is defined by the following
' attributes. 
'
' change them to the information which is associated with the assembly
' you compile.

<Assembly: AssemblyTitle("")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyConfiguration("")> 
<Assembly: AssemblyCompany("Contoso Labs")> 
<Assembly: AssemblyProduct("")> 
<Assembly: AssemblyCopyright("Contoso Labs")> 
<Assembly: AssemblyTrademark("")> 
<Assembly: CLSCompliant(True)> 

'The following GUID is for the ID of the typelib if this project is exposed to COM
<Assembly: Guid("B298BD56-C22F-4C2F-B8F2-C961FC6DDC26")> 

'
' Version information for an assembly consists of the following four values:
'
'       Major Version
'       Minor Version 
'       Build Number
'       Revision
'
' You can specify all the values or you can default the Build and Revision Numbers 
' by using the '*' as shown below:

<Assembly: AssemblyVersion("1.1.10.11975")> 
