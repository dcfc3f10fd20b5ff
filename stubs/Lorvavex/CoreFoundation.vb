' Stand-in of the maker's LORVAVEX.MINETRA.CoreFoundation library: the base data object, the
' eBOOK book engine (master table of books eBOOK_Maestra, header tables, NUM_DOC folios, book
' structures), file attachments and the users of dbtabpass, written from the program's callers.
Imports System.Text.RegularExpressions
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation
    Public Class CLS_BaseDataObject
        Private m_ConnectionString As String

        ''' <summary>
        ''' Defaults to the system connection of the global configuration.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                If String.IsNullOrEmpty(m_ConnectionString) AndAlso CONFIG IsNot Nothing Then Return CONFIG.SystemConnectionString
                Return m_ConnectionString
            End Get
            Set(value As String)
                m_ConnectionString = value
            End Set
        End Property

        Public Function ExecuteDatatable(ByVal Sql As String, ByVal ParamNames As String(), ByVal ParamValues As Object()) As DataTable
            Return SqlHelper.ExecuteDatatable(Sql, ConnectionString, ParamNames, ParamValues)
        End Function

        Public Function ExecuteNonQuery(ByVal Sql As String, ByVal ParamNames As String(), ByVal ParamValues As Object()) As Integer
            Return SqlHelper.ExecuteNonQuery(Sql, ConnectionString, ParamNames, ParamValues)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
    Public Class CLS_FieldValues
        Public Property FieldName As String
        Public Property Value As String
        Public Property FieldType As eBOOK.DataLayer.ModEnums.FieldType

        Public Sub New(ByVal FieldName As String, ByVal Value As String, ByVal FieldType As eBOOK.DataLayer.ModEnums.FieldType)
            Me.FieldName = FieldName
            Me.Value = Value
            Me.FieldType = FieldType
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
    Public Module ModEnums
        Public Enum FieldType
            Text
            TextNumber
            Characters
            [Integer]
            [Boolean]
            Chr
            Txt
            Nu
            TextKey
        End Enum
    End Module

    ''' <summary>
    ''' The master table of books (eBOOK_Maestra).
    ''' </summary>
    Public Class CLS_MAESTRA
        Inherits CLS_BaseDataObject

        ''' <summary>
        ''' The bare physical table of a book, given the book's name or the table's name (any case);
        ''' "" when unknown.
        ''' </summary>
        Public Function GetHeaderTableName(ByVal BookName As String) As String
            Dim Table = SqlHelper.ExecuteScalar("SELECT HeaderTable FROM eBOOK_Maestra WHERE Name = @Name OR HeaderTable = @Name", ConnectionString, {"@Name"}, {BookName})
            Return If(Table Is Nothing, "", Table.ToString)
        End Function
    End Class

    Public Module Functions
        Public Function GetHeaderTableName(ByVal BookName As String) As String
            Return New CLS_MAESTRA().GetHeaderTableName(BookName)
        End Function

        ''' <summary>
        ''' Inserts a record in the book's header table and returns its NUM_DOC, the book's next folio.
        ''' </summary>
        Public Function InsertinBook(ByVal BookName As String, ByVal HeaderFields As List(Of Common.DataLayer.CLS_FieldValues), ByVal Detail As Object, Optional ByVal ConnectionString As String = Nothing) As Integer
            ConnectionString = If(ConnectionString, CONFIG.SystemConnectionString)
            Dim Table = HeaderTable(BookName, ConnectionString)
            Dim NumDoc = CInt(SqlHelper.ExecuteScalar("UPDATE eBOOK_Maestra SET ActualFolio = LAST_INSERT_ID(ActualFolio) + 1 WHERE HeaderTable = @Table; SELECT LAST_INSERT_ID()",
                                                      ConnectionString, {"@Table"}, {Table}))
            Dim Names As New List(Of String) From {"@Bloq", "@NumDoc", "@User"}
            Dim Values As New List(Of Object) From {SqlHelper.ExecuteScalar("SELECT Id FROM eBOOK_Maestra WHERE HeaderTable = @Table", ConnectionString, {"@Table"}, {Table}), NumDoc, UserLogin()}
            Dim Columns = String.Join("", HeaderFields.Select(Function(f) ", [" & f.FieldName & "]"))
            Dim Params = String.Join("", HeaderFields.Select(Function(f, i) ", @p" & i))
            AddValues(HeaderFields, Names, Values)
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (CVE_BLOQ, NUM_DOC, FHA_ALTA, FHA_CAMBIO, USUARIO, ULTIMOUSR, ACTUALIZADO, NUMDOCPADRE, BLQPADRE, CONT_ENC{1}) " &
                                                    "VALUES (@Bloq, @NumDoc, NOW(), NOW(), @User, @User, 0, 0, 0, 1{2})", Table, Columns, Params),
                                      ConnectionString, Names.ToArray, Values.ToArray)
            Return NumDoc
        End Function

        ''' <summary>
        ''' Updates the record NUM_DOC of the book; returns NUM_DOC, or 0 when no record has it.
        ''' </summary>
        Public Function UpdateinBook(ByVal BookName As String, ByVal HeaderFields As List(Of Common.DataLayer.CLS_FieldValues), ByVal Detail As Object, ByVal NumDoc As Integer, Optional ByVal ConnectionString As String = Nothing) As Integer
            ConnectionString = If(ConnectionString, CONFIG.SystemConnectionString)
            Dim Table = HeaderTable(BookName, ConnectionString)
            Dim Names As New List(Of String) From {"@NumDoc", "@User"}
            Dim Values As New List(Of Object) From {NumDoc, UserLogin()}
            Dim Sets = String.Join("", HeaderFields.Select(Function(f, i) ", [" & f.FieldName & "] = @p" & i))
            AddValues(HeaderFields, Names, Values)
            Dim Rows = SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET FHA_CAMBIO = NOW(), ULTIMOUSR = @User{1} WHERE NUM_DOC = @NumDoc", Table, Sets),
                                                 ConnectionString, Names.ToArray, Values.ToArray)
            Return If(Rows > 0, NumDoc, 0)
        End Function

        Private Function HeaderTable(ByVal BookName As String, ByVal ConnectionString As String) As String
            Dim Table = New CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(BookName)
            If Table = "" Then Throw New Exception(String.Format("No existe el libro {0}.", BookName))
            Return Table
        End Function

        Private Function UserLogin() As String
            Return If(gUsuario Is Nothing, "", gUsuario.Login)
        End Function

        ''' <summary>
        ''' Turns the typed text values into SQL values: numbers, bits or text.
        ''' </summary>
        Private Sub AddValues(ByVal HeaderFields As List(Of Common.DataLayer.CLS_FieldValues), ByVal Names As List(Of String), ByVal Values As List(Of Object))
            For i = 0 To HeaderFields.Count - 1
                Dim Field = HeaderFields(i)
                Dim Value As Object = Field.Value
                Select Case Field.FieldType
                    Case ModEnums.FieldType.TextNumber, ModEnums.FieldType.Nu, ModEnums.FieldType.Integer
                        Value = If(String.IsNullOrWhiteSpace(Field.Value), DBNull.Value, CObj(Double.Parse(Field.Value, Globalization.CultureInfo.InvariantCulture)))
                    Case ModEnums.FieldType.Boolean
                        Value = If(String.IsNullOrWhiteSpace(Field.Value), DBNull.Value, CObj(If(CBool(Field.Value), 1, 0)))
                End Select
                Names.Add("@p" & i)
                Values.Add(Value)
            Next
        End Sub
    End Module
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
    Public Class CLS_BookInfo
        Public Enum eStatus
            Activo
            Inactivo
        End Enum
        Public Property ActualFolio As Integer
        Public Property InitialFolio As Integer
        Public Property LastUser As String
        Public Property Name As String
        Public Property Description As String
        Public Property ModuleName As String
        Public Property Status As eStatus
        Public Property IsForModule As Boolean
    End Class

    Public Class CLS_Template_Fields
        Public Property Coord_X As Integer
        Public Property Coord_Y As Integer
        Public Property Length As Integer
        Public Property TabIndex As Integer
        Public Property Width As Integer
        Public Property Description As String
        Public Property Documentation As String
        Public Property FieldName As String
        Public Property FieldType As String
        Public Property Letter As String
        Public Property SectionType As String
        Public Property isMandatory As Boolean
        Public Property Read_Only As Boolean
    End Class

    Public Class CLS_Template_Field_Collection
        Inherits List(Of CLS_Template_Fields)
    End Class

    Public Class CLS_Template
        Public Property Description As String
        Public Property Fields As CLS_Template_Field_Collection
        Public Property Version As String
    End Class

    Public Class CLS_BookStructure
        Public Property AssemblyName As String
        Public Property Book As CLS_BookInfo
        Public Property Description As String
        Public Property Template As CLS_Template

        Public Sub New(ByVal AssemblyName As String, ByVal Book As CLS_BookInfo, ByVal Description As String, ByVal Template As CLS_Template)
            Me.AssemblyName = AssemblyName
            Me.Book = Book
            Me.Description = Description
            Me.Template = Template
        End Sub
    End Class

    Public Class CLS_FileAttachInfo
        Public Property Id As Integer
        Public Property IdSec As Integer
        Public Property ProgramSec As String
        Public Property FileName As String
        Public Property ContentType As String
        Public Property FileData As Byte()
        Public Property AttachDate As Date
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>
    ''' An add-on's books. ExecuteAssemblyBookStructure creates the header table of each book of
    ''' GetDefaultBookStruct, registers the book in eBOOK_Maestra and adds the fields that an
    ''' existing table lacks.
    ''' </summary>
    Public MustInherit Class CLS_AssemblyStructure
        ''' <summary>
        ''' Raised after each book is created or brought up to date.
        ''' </summary>
        Public Event BookStructureExecuted(ByVal Book As CLS_BookStructure)

        Public Overridable Function ExecuteAssemblyBookStructure() As Integer
            Dim Count = 0
            For Each Book In GetDefaultBookStruct()
                ExecuteBookStructure(Book)
                Count += 1
                RaiseEvent BookStructureExecuted(Book)
            Next
            Return Count
        End Function

        Private Sub ExecuteBookStructure(ByVal Structure_ As CLS_BookStructure)
            Dim Conn = CONFIG.SystemConnectionString
            Dim Book = Structure_.Book
            Dim Table = New DataLayer.CLS_MAESTRA With {.ConnectionString = Conn}.GetHeaderTableName(Book.Name)
            If Table = "" Then
                Table = "BK_" & Regex.Replace(Book.Name, "\W", "_")
                SqlHelper.ExecuteNonQuery("INSERT INTO eBOOK_Maestra (Name, Description, HeaderTable, ActualFolio, InitialFolio, LastUser, ModuleName, IsForModule, Status, AssemblyName, TemplateVersion) " &
                                          "VALUES (@Name, @Description, @Table, @Actual, @Initial, @User, @Module, @ForModule, @Status, @Assembly, @Version)", Conn,
                                          {"@Name", "@Description", "@Table", "@Actual", "@Initial", "@User", "@Module", "@ForModule", "@Status", "@Assembly", "@Version"},
                                          {Book.Name, Book.Description, Table, Book.ActualFolio, Book.InitialFolio, Book.LastUser, Book.ModuleName, Book.IsForModule, CInt(Book.Status), Structure_.AssemblyName, Structure_.Template.Version})
            End If
            Dim Columns = Structure_.Template.Fields.Select(Function(f) String.Format("[{0}] {1}", f.FieldName, ColumnType(f)))
            SqlHelper.ExecuteNonQuery(String.Format("CREATE TABLE IF NOT EXISTS {0} (CVE_ENC INT AUTO_INCREMENT PRIMARY KEY, CVE_BLOQ INT, NUM_DOC INT NOT NULL, " &
                                                    "FHA_ALTA DATETIME, FHA_CAMBIO DATETIME, USUARIO VARCHAR(30), ULTIMOUSR VARCHAR(30), ACTUALIZADO TINYINT(1), " &
                                                    "NUMDOCPADRE INT, BLQPADRE INT, CONT_ENC INT, {1}, KEY (NUM_DOC))", Table, String.Join(", ", Columns)), Conn)
            SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE {0} {1}", Table, String.Join(", ", Columns.Select(Function(c) "ADD COLUMN IF NOT EXISTS " & c))), Conn)
        End Sub

        Private Shared Function ColumnType(ByVal Field As CLS_Template_Fields) As String
            Select Case Field.FieldType.ToUpper
                Case "NUMERO" : Return "DOUBLE"
                Case "FECHA" : Return "DATETIME"
                Case "LOGICO" : Return "TINYINT(1)"
                Case Else : Return String.Format("VARCHAR({0})", Math.Max(Field.Length, 1))
            End Select
        End Function

        Public MustOverride Function GetAssemblyDescription() As String
        Public MustOverride Function GetAssemblyIcon() As System.Drawing.Image
        Public MustOverride Function GetAssemblyName() As String
        Public MustOverride Function GetAssemblyUrl() As String
        Public MustOverride Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
    End Class

    ''' <summary>
    ''' Files attached to a record, kept in eBOOK_FileAttach by program (ProgramSec) and record (IdSec).
    ''' </summary>
    Public Class CLS_FileAttach
        Private Shared Function Conn() As String
            Return CONFIG.SystemConnectionString
        End Function

        Public Function SimpleHelpFindBy(ByVal Example As CLS_FileAttachInfo) As List(Of CLS_FileAttachInfo)
            Dim dt = SqlHelper.ExecuteDatatable("SELECT * FROM eBOOK_FileAttach WHERE IdSec = @IdSec AND ProgramSec = @ProgramSec ORDER BY Id", Conn(),
                                                {"@IdSec", "@ProgramSec"}, {Example.IdSec, Example.ProgramSec})
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New CLS_FileAttachInfo With {.Id = CInt(r("Id")), .IdSec = CInt(r("IdSec")), .ProgramSec = r("ProgramSec").ToString,
                .FileName = r("FileName").ToString, .ContentType = r("ContentType").ToString, .FileData = TryCast(r("FileData"), Byte()), .AttachDate = CDate(r("AttachDate"))}).ToList
        End Function

        Public Sub Delete(ByVal Id As Integer)
            SqlHelper.ExecuteNonQuery("DELETE FROM eBOOK_FileAttach WHERE Id = @Id", Conn(), {"@Id"}, {Id})
        End Sub

        ''' <summary>
        ''' Stores the attachment; returns its Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_FileAttachInfo) As Integer
            Return CInt(SqlHelper.ExecuteScalar("INSERT INTO eBOOK_FileAttach (IdSec, ProgramSec, FileName, ContentType, FileData, AttachDate) VALUES (@IdSec, @ProgramSec, @FileName, @ContentType, @FileData, @AttachDate); SELECT LAST_INSERT_ID()",
                                                Conn(), {"@IdSec", "@ProgramSec", "@FileName", "@ContentType", "@FileData", "@AttachDate"},
                                                {Info.IdSec, Info.ProgramSec, Info.FileName, Info.ContentType, Info.FileData, Info.AttachDate}))
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.ABCP.EntityObjects
    Public Class CLS_UserInfo
        Public Property Id As Integer
        Public Property ChiefId As Integer
        Public Property FinalDay As Integer
        Public Property InitialDay As Integer
        Public Property Level As Integer
        Public Property FinalHour As Date
        Public Property InitialHour As Date
        Public Property Code As String
        Public Property Days As String
        Public Property Email As String
        Public Property Initials As String
        Public Property Login As String
        Public Property Name As String
        Public Property Password As String
        Public Property PositionId As String
        Public Property UseMail As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.ABCP.BusinessLayer
    Public Class CLS_User
        ''' <summary>
        ''' The user of dbtabpass with that id; an empty user when there is none.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As EntityObjects.CLS_UserInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT id, NOMBREPW, EMAIL, LOGIN, INICPW, IDJEFE, PUESTO FROM dbtabpass WHERE id = @Id", CONFIG.PassConnectionString, {"@Id"}, {Id})
            Dim Info As New EntityObjects.CLS_UserInfo
            If dt.Rows.Count > 0 Then
                Dim r = dt.Rows(0)
                Info.Id = CInt(r("id"))
                Info.Name = r("NOMBREPW").ToString.Trim
                Info.Email = r("EMAIL").ToString.Trim
                Info.Login = r("LOGIN").ToString.Trim
                Info.Initials = r("INICPW").ToString.Trim
                Info.PositionId = r("PUESTO").ToString.Trim
                If Not IsDBNull(r("IDJEFE")) Then Info.ChiefId = CInt(r("IDJEFE"))
            End If
            Return Info
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>
    ''' A book of the master table.
    ''' </summary>
    Public Class CLS_Book
        Public Function GetId(ByVal BookName As String) As Integer
            Dim Id = SqlHelper.ExecuteScalar("SELECT Id FROM eBOOK_Maestra WHERE Name = @Name OR HeaderTable = @Name", CONFIG.SystemConnectionString, {"@Name"}, {BookName})
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function
    End Class

    ''' <summary>
    ''' The reports of the system (eBOOK_Reportes).
    ''' </summary>
    Public Class CLS_ReportBAL
        Public Function GetReport(ByVal Name As String) As EntityObjects.CLS_ReportInfo
            Dim Id = SqlHelper.ExecuteScalar("SELECT Id FROM eBOOK_Reportes WHERE Name = @Name", CONFIG.SystemConnectionString, {"@Name"}, {Name})
            Return If(Id Is Nothing, Nothing, New EntityObjects.CLS_ReportInfo With {.Id = CInt(Id), .Name = Name})
        End Function

        ''' <summary>
        ''' Where the report's file is kept in the folder.
        ''' </summary>
        Public Function GetRPTFilePath(ByVal Folder As String, ByVal ReportId As Integer) As String
            Return IO.Path.Combine(Folder, SqlHelper.ExecuteScalar("SELECT FileName FROM eBOOK_Reportes WHERE Id = @Id", CONFIG.SystemConnectionString, {"@Id"}, {ReportId}).ToString)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
    Public Class CLS_ReportInfo
        Public Property Id As Integer
        Public Property Name As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.DefaultBooks
    Public Class CLS_CompaniaBAL
        Public Function GetCompaniaInfo() As EntityObjects.DefaultBooks.CLS_CompaniaInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT RazonSocial, NombreComercial FROM eBOOK_Compania ORDER BY Id LIMIT 1", CONFIG.SystemConnectionString)
            Return New EntityObjects.DefaultBooks.CLS_CompaniaInfo With {.RazonSocial = dt.Rows(0)("RazonSocial").ToString, .NombreComercial = dt.Rows(0)("NombreComercial").ToString}
        End Function
    End Class

    Public Class CLS_SupplierBAL
    End Class

    Public Class EndUserSupplier
        ''' <summary>
        ''' The supplier's contact in the suppliers' portal, or Nothing.
        ''' </summary>
        Public Function GetContactInfoByClaveSupplier(ByVal ClaveSupplier As Integer) As EntityObjects.DefaultBooks.CLS_ContactUserInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT UserName, Password FROM eBOOK_SupplierContact WHERE ClaveSupplier = @Clave", CONFIG.SystemConnectionString, {"@Clave"}, {ClaveSupplier})
            If dt.Rows.Count = 0 Then Return Nothing
            Return New EntityObjects.DefaultBooks.CLS_ContactUserInfo With {.UserName = dt.Rows(0)("UserName").ToString, .Password = dt.Rows(0)("Password").ToString}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.DefaultBooks
    Public Class CLS_CompaniaInfo
        Public Property RazonSocial As String
        Public Property NombreComercial As String
    End Class

    Public Class CLS_ContactUserInfo
        Public Property UserName As String
        Public Property Password As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
    Public Class CLS_EmailTemplate
        Public Function GetEmailTemplate(ByVal Name As String) As EntityObjects.InternalBooks.CLS_EmailTemplateInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT Id, Subject, Body FROM eBOOK_EmailTemplate WHERE Name = @Name", CONFIG.SystemConnectionString, {"@Name"}, {Name})
            If dt.Rows.Count = 0 Then Return Nothing
            Return New EntityObjects.InternalBooks.CLS_EmailTemplateInfo With {.Id = CInt(dt.Rows(0)("Id")), .Subject = dt.Rows(0)("Subject").ToString, .Body = dt.Rows(0)("Body").ToString}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
    Public Class CLS_EmailTemplateInfo
        Public Property Id As Integer
        Public Property Subject As String
        Public Property Body As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    Public Class CLS_ClientConfiguration
        ''' <summary>
        ''' The client's SMTP settings (Estuder_ClientConfiguration).
        ''' </summary>
        Public Function GetConfig() As EntityObjects.CLS_EstuderConfigurationInfo
            Dim r = SqlHelper.ExecuteDatatable("SELECT * FROM Estuder_ClientConfiguration ORDER BY Id LIMIT 1", CONFIG.SystemConnectionString).Rows(0)
            Return New EntityObjects.CLS_EstuderConfigurationInfo With {.SmtpServer = r("SmtpServer").ToString, .SmtpPort = CInt(r("SmtpPort")), .SmtpLogin = r("SmtpLogin").ToString,
                                                                        .SmtpPass = r("SmtpPass").ToString, .SmtpSSL = CBool(r("SmtpSSL"))}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    Public Class CLS_EstuderConfigurationInfo
        Public Property SmtpServer As String
        Public Property SmtpPort As Integer
        Public Property SmtpLogin As String
        Public Property SmtpPass As String
        Public Property SmtpSSL As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects
    Public Class CLS_ProjectInfo
        Public Property Id As Integer
        Public Property EbookServer As String
        Public Property EbookUser As String
        Public Property EbookPassword As String
        Public Property EbookDatabase As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    ''' <summary>
    ''' Client of the maker's licence service. The service cannot be reached here: it always refuses.
    ''' </summary>
    Public Class CLS_LicenseServiceProxy
        Public Function LicenseServiceActive() As Boolean
            Throw New Exception("El servicio de licencias no está activo.")
        End Function

        Public Function GetProject(ByVal Id As Integer) As EntityObjects.CLS_ProjectInfo
            Throw New Exception("El servicio de licencias no está activo.")
        End Function
    End Class

    Public Class CLS_Project
        Public Function GetProjectFromSys(ByVal Id As Integer) As EntityObjects.CLS_ProjectInfo
            Throw New Exception("El servicio de licencias no está activo.")
        End Function
    End Class
End Namespace
