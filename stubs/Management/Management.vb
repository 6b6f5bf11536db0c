' Stand-in for WMI (System.Management), which only Windows serves: it answers the query
' "Select * from Win32_Product" from this machine's Debian package database, one ManagementObject
' for each installed package, with only the members that BridaVik calls.

Namespace System.Management

    Public Class ManagementObjectSearcher

        Private ReadOnly QueryString As String

        Public Sub New(queryString As String)
            Me.QueryString = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim WmiClass As String = QueryString.Substring(QueryString.ToLowerInvariant().LastIndexOf(" from ") + 6).Trim()
            ' Any class other than Win32_Product throws NotSupportedException here, unlike the
            ' real searcher, which on Windows runs whatever WQL query it is given.
            If Not String.Equals(WmiClass, "Win32_Product", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("This stand-in answers Win32_Product only: " & QueryString)
            End If
            Return New ManagementObjectCollection(InstalledPackages())
        End Function

        ' Each paragraph of the dpkg status file is one package; it counts when its Status ends in
        ' "installed".
        Private Shared Function InstalledPackages() As List(Of ManagementObject)
            Dim Packages As New List(Of ManagementObject)
            Dim Name As String = Nothing, Version As String = Nothing, Installed As Boolean = False
            For Each Line In IO.File.ReadAllLines("/var/lib/dpkg/status").Concat({""})
                If Line.StartsWith("Package: ") Then
                    Name = Line.Substring(9).Trim()
                ElseIf Line.StartsWith("Version: ") Then
                    Version = Line.Substring(9).Trim()
                ElseIf Line.StartsWith("Status: ") Then
                    Installed = Line.TrimEnd().EndsWith(" installed")
                ElseIf Line.Trim() = "" Then
                    If Installed AndAlso Name IsNot Nothing Then
                        Packages.Add(New ManagementObject(String.Format("\\{0}\root\cimv2:Win32_Product.Name=""{1}"",Version=""{2}""", Environment.MachineName, Name, Version)))
                    End If
                    Name = Nothing : Version = Nothing : Installed = False
                End If
            Next
            Return Packages
        End Function

    End Class

    ''' <summary>
    ''' Only enumeration is offered, unlike the real collection, which also has Count, CopyTo and
    ''' Dispose.
    ''' </summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly Objects As List(Of ManagementObject)

        Friend Sub New(objects As List(Of ManagementObject))
            Me.Objects = objects
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Objects.GetEnumerator()
        End Function

    End Class

    Public Class ManagementObject

        Private ReadOnly Path As String

        Friend Sub New(path As String)
            Me.Path = path
        End Sub

        Public Overrides Function ToString() As String
            Return Path
        End Function

    End Class

End Namespace
