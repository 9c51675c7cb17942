Namespace DVDID

    ''' <summary>
    ''' The Blu-ray CLIPINF and PLAYLIST files that GetBluRayFiles serializes to XML.
    ''' </summary>
    Public Class BDFiles
        Public DVDName As String
        Public CLIPINFfiles As BDFileCollection
        Public PLAYLISTfiles As BDFileCollection

        Public Class BDFile
            Public FileName As String
            Public FileSize As Integer
            Public File() As Byte
        End Class

        Public Class BDFileCollection
            Inherits List(Of BDFile)
        End Class
    End Class

    ''' <summary>
    ''' The IFO files of a DVD that GetIFOFiles serializes to XML.
    ''' </summary>
    Public Class IFOFilesClass
        Public DVDName As String
        Public IFOfiles As IFOFileCollection

        Public Class IFOFile
            Public FileName As String
            Public FileSize As Integer
            Public File() As Byte
        End Class

        Public Class IFOFileCollection
            Inherits List(Of IFOFile)
        End Class
    End Class

End Namespace
