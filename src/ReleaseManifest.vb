' Maps release manifest JSON onto properties by data contract names: release id, version,
' executable name and the list of file entries.
Imports System.Runtime.Serialization

<DataContract>
Public NotInheritable Class ReleaseManifest
    <DataMember(Name:="releaseId")>
    Public Property ReleaseId As Integer

    <DataMember(Name:="version")>
    Public Property Version As String

    <DataMember(Name:="executableName")>
    Public Property ExecutableName As String

    <DataMember(Name:="files")>
    Public Property Files As List(Of ManifestFile)
End Class
