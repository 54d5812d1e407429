Imports System.Reflection
Imports System.Runtime.InteropServices

' 有关程序集的一般信息由下列属性集控制。更改 
' 这些属性值可修改与程序集关联的
' 信息。

' 检查程序集属性的值

<Assembly: AssemblyTitle("")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyCompany("")> 
<Assembly: AssemblyProduct("")> 
<Assembly: AssemblyCopyright("")> 
<Assembly: AssemblyTrademark("")> 

'将 ComVisible 设置为 false 将使此程序集中的类型
'对 COM 组件不可见。  如果需要从 COM 访问程序集中的
'类型，请将此类型的 ComVisible 属性
'设置为 true。

<Assembly: ComVisible(False)> 

' 如果此项目向 COM 公开，则下列 GUID 用于类型库的 ID
<Assembly: Guid("CD805DCA-FF75-4F78-A678-7F43E293129C")> 

' 程序集的版本信息由下列四个值组成: 
'
'      主版本 
'      次版本 
'      生成号 
'      修订号
'
' 可以指定所有值，也可以使用以下所示的 '*' 预置 
' 修订号和生成号。
' 这些号是根据生成日期和时间自动生成的

<Assembly: AssemblyVersion("1.3.7.0")> 
<Assembly: AssemblyFileVersion("1.3.7.0")> 
