' Describes one file entry of a release manifest. Data contract attributes map its properties to
' lowercase JSON keys, and DownloadCompleted stays outside the contract as per-run state.
Imports System.Runtime.Serialization

<DataContract>
Public NotInheritable Class ManifestFile
    <DataMember(Name:="id")>
    Public Property Id As Integer

    <DataMember(Name:="fileName")>
    Public Property FileName As String

    <DataMember(Name:="destinationPath")>
    Public Property DestinationPath As String

    <DataMember(Name:="action")>
    Public Property Action As String

    <DataMember(Name:="sha256")>
    Public Property Sha256 As String

    ''' <summary>
    ''' Declared as Long so that file sizes beyond the Int32 range still deserialize.
    ''' </summary>
    <DataMember(Name:="sizeBytes")>
    Public Property SizeBytes As Long

    ''' <summary>
    ''' State of this install run, not part of the JSON.
    ''' </summary>
    Public Property DownloadCompleted As Boolean
End Class
