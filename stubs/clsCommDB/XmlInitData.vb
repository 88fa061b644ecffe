' Stand-in for the settings record of the maker's common library (clsCommDB): the contents of INI\初期設定.xml.

Namespace clsCommDB

    ''' <summary>One settings file, read and written with XmlSerializer (root element XmlInitData).
    ''' An element missing from the file stays "".</summary>
    Public Class XmlInitData
        ''' <summary>Npgsql connection string.</summary>
        Public XmlDB接続 As String = ""
        Public Xml会社 As String = ""
        Public Xml店舗 As String = ""
        Public Xml端末 As String = ""
        Public Xml担当者 As String = ""
        Public Xml担当Level As String = ""
        Public XmlCSV_WRITE_PATH As String = ""
        ''' <summary>"1": the CSV dialog starts in the folder used last time.</summary>
        Public XmlCSV_WRITE_Last As String = ""
        Public XmlCSV_WRITE_PATHLast As String = ""
        Public XmlPDF_PATH As String = ""
        Public XmlSYS_TYPE As String = ""
        Public XmlSYSTEM_DIR As String = ""
        ''' <summary>Folder or URL of product pictures, ending in a separator.</summary>
        Public Xml画像URL As String = ""
    End Class

End Namespace
