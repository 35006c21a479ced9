' Stand-in for System.Management (WMI). Mono's ManagementObjectSearcher.Get() throws
' NotImplementedException; this one answers the only query the program makes,
' "select ProcessorId from Win32_Processor", from this machine's /proc/cpuinfo: the processor
' signature and feature flags that CPUID leaf 1 gives, as WMI writes them (EDX then EAX, in hex).
Imports System.Collections

Public Class ManagementObjectSearcher
    Private ReadOnly sQuery As String

    Public Sub New(queryString As String)
        sQuery = queryString
    End Sub

    ''' <summary>
    ''' Any query that does not name Win32_Processor throws NotSupportedException here, where WMI
    ''' runs any WQL query; a processor query gives one object from the first block of
    ''' /proc/cpuinfo, whatever its select list, where WMI gives one per processor.
    ''' </summary>
    Public Function [Get]() As ManagementObjectCollection
        If Not sQuery.ToLowerInvariant().Contains("win32_processor") Then Throw New NotSupportedException(sQuery)
        Return New ManagementObjectCollection(New ManagementObject() {New ManagementObject(ReadProcessorId())})
    End Function

    Private Shared ReadOnly aEdxFlags As String() = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep",
        "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

    Private Shared Function ReadProcessorId() As String
        Dim dFields As New Dictionary(Of String, String)
        For Each sLine As String In File.ReadLines("/proc/cpuinfo")
            If sLine.Trim() = "" Then Exit For ' the first processor is enough
            Dim iColon As Integer = sLine.IndexOf(":"c)
            If iColon > 0 Then dFields(sLine.Substring(0, iColon).Trim()) = sLine.Substring(iColon + 1).Trim()
        Next
        Dim iFamily As Integer = Val(Field(dFields, "cpu family"))
        Dim iModel As Integer = Val(Field(dFields, "model"))
        Dim iStepping As Integer = Val(Field(dFields, "stepping"))
        Dim uEax As UInteger = CUInt(iStepping And &HF) Or CUInt((iModel And &HF) << 4) Or CUInt(Math.Min(iFamily, 15) << 8)
        If iFamily = 6 Or iFamily >= 15 Then uEax = uEax Or CUInt((iModel >> 4) << 16)
        If iFamily >= 15 Then uEax = uEax Or CUInt((iFamily - 15) << 20)
        Dim aFlags As String() = Field(dFields, "flags").Split(" "c)
        Dim uEdx As UInteger = 0
        For iBit As Integer = 0 To 31
            If aEdxFlags(iBit) <> "" AndAlso aFlags.Contains(aEdxFlags(iBit)) Then uEdx = uEdx Or (1UI << iBit)
        Next
        Return uEdx.ToString("X8") & uEax.ToString("X8")
    End Function

    Private Shared Function Field(dFields As Dictionary(Of String, String), sName As String) As String
        Dim sValue As String = ""
        dFields.TryGetValue(sName, sValue)
        Return If(sValue, "")
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable

    Private ReadOnly aObjects As ManagementObject()

    Friend Sub New(objects As ManagementObject())
        aObjects = objects
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return aObjects.GetEnumerator()
    End Function
End Class

Public Class ManagementObject
    Private ReadOnly sProcessorId As String

    Friend Sub New(processorId As String)
        sProcessorId = processorId
    End Sub

    Default Public ReadOnly Property Item(propertyName As String) As Object
        Get
            If propertyName <> "ProcessorId" Then Throw New ManagementException(propertyName)
            Return sProcessorId
        End Get
    End Property
End Class

Public Class ManagementException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
