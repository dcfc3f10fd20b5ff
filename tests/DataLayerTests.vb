Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' The data layer on the database stand-in, after the table check of Setup.
''' </summary>
<TestFixture>
Public Class DataLayerTests

#Region "Helpers"
    ''' <summary>
    ''' Logical book names the table check must register. The first test looks each one up in the
    ''' master table by its upper-case form, and the count of 11 must match the check's return
    ''' value.
    ''' </summary>
    Private Shared ReadOnly Books As String() = {"DIGITAL_Config", "DIGITAL_DoctosPadre", "DIGITAL_DoctosTipos", "DIGITAL_Documentos", "DIGITAL_Notes",
                                                 "SAPConfigConnection", "MasterAccessControl", "AsignarUsuario", "AsignarCliente", "BitacoraInterfaseVNERP", "Historial Estatus Pagado"}

    ''' <summary>
    ''' Snapshot of the database: every column of every table as "table column type", joined by ";",
    ''' followed by the master table's name and header-table pairs in Id order. Two equal snapshots
    ''' mean no table, column or registered book changed.
    ''' </summary>
    Private Shared Function Schema() As String
        Dim dt = SqlHelper.ExecuteDatatable("SELECT TABLE_NAME, COLUMN_NAME, COLUMN_TYPE FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() ORDER BY 1, 2", CONFIG.SystemConnectionString)
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))) &
               SqlHelper.ExecuteScalar("SELECT GROUP_CONCAT(Name, HeaderTable ORDER BY Id) FROM eBOOK_Maestra", CONFIG.SystemConnectionString).ToString
    End Function
#End Region

    <Test>
    Public Sub TableCheckCreatesTheElevenBooksAndASecondRunChangesNothing()
        ' Setup has already run the table check, so taking the snapshot here and comparing it
        ' after a second run shows the repeated run alters nothing.
        Dim Before = Schema()
        Dim Check As New CLS_ChkValidaNet
        Dim Percents As New List(Of Short)
        ' Records every progress value the check raises; the asserts below expect one per book,
        ' ending at 100.
        AddHandler Check.ProgressPercent, Sub(p) Percents.Add(p)

        ' The return value counts the books handled, 11, the same as the Books array.
        Assert.That(Check.ExecuteAssemblyBookStructure(), [Is].EqualTo(11))
        Assert.That(Schema(), [Is].EqualTo(Before))
        Assert.That(Percents.Count, [Is].EqualTo(11))
        Assert.That(Percents.Last, [Is].EqualTo(100))
        For Each Book In Books
            ' A non-empty header table name alone does not prove the table exists, so a SELECT
            ' against it follows. A missing table would make that query fail.
            Dim Table = New CLS_MAESTRA().GetHeaderTableName(Book.ToUpper)
            Assert.That(Table, [Is].Not.Empty, Book)
            Assert.That(SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE num_doc > 0", Table), CONFIG.SystemConnectionString), [Is].Not.Null)
        Next
        ' This lookup uses mixed case while the loop used upper case. The count of 3 below only
        ' holds if it resolves to the real documents table.
        Dim Documents = New CLS_MAESTRA().GetHeaderTableName("Digital_Documentos")
        ' FileSize, FileData and IsChecked must all exist on the documents table; if any is
        ' missing, the count drops below 3.
        Assert.That(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = '{0}' AND COLUMN_NAME IN ('FileSize', 'FileData', 'IsChecked')", Documents), CONFIG.SystemConnectionString), [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub SapRecordIsInsertedThenUpdatedUnderTheSameId()
        Dim BAL As New CLS_SAPConfiguration_BAL
        ' Id 1 is read before this test saves anything, and its properties are set straight away.
        ' GetEntityObject must therefore return an object, not Nothing.
        Dim Info = BAL.GetEntityObject(1)
        Info.SAP_APPSERVERHOST = "sap.local"
        Info.SAP_CLIENT = "100"
        BAL.Save(Info)

        Dim Loaded = BAL.GetEntityObject(1)
        Assert.That(Loaded.Id, [Is].EqualTo(1))
        Assert.That(Loaded.SAP_APPSERVERHOST, [Is].EqualTo("sap.local"))
        Loaded.SAP_CLIENT = "200"
        ' Saving the loaded record again must update row 1 in place. The row count of 1 at the end
        ' shows no second row was inserted.
        BAL.Save(Loaded)

        Assert.That(BAL.GetEntityObject(1).SAP_CLIENT, [Is].EqualTo("200"))
        Assert.That(New CLS_SAPConfiguration_DAL().GetEntityObject().Rows.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub AccessControlSavedTwiceKeepsOneId()
        Dim BAL As New CLS_AccessControl_BAL
        ' Both saves carry the same user id and name, so the second must find the first row and
        ' return its id instead of inserting.
        Dim First = BAL.Save(New CLS_AccessControl_Info With {.IdUser = 2, .NameUser = "Maria Lopez", .UnasSignedMail = False})
        Dim Second = BAL.Save(New CLS_AccessControl_Info With {.IdUser = 2, .NameUser = "Maria Lopez", .UnasSignedMail = True})

        Assert.That(First, [Is].GreaterThan(0))
        Assert.That(Second, [Is].EqualTo(First))
        Dim Info = BAL.GetEntityObject(2, "Maria Lopez")
        Assert.That(Info.Id, [Is].EqualTo(First))
        ' The flag from the second save is the stored one, showing the existing row was updated
        ' rather than kept.
        Assert.That(Info.UnasSignedMail, [Is].True)
    End Sub

    <Test>
    Public Sub SoftDeletedRecordIsNoLongerFound()
        Dim DAL As New CLS_AccessControl_DAL
        Dim Id = New CLS_AccessControl_BAL().Save(New CLS_AccessControl_Info With {.IdUser = 3, .NameUser = "Juan Perez"})

        ' Delete reports one affected row. Afterwards each lookup treats the row as absent:
        ' ExistData gives 0, the lookup by id gives an object with Id 0, and the lookup by user
        ' and name gives Nothing.
        Assert.That(DAL.Delete(Id), [Is].EqualTo(1))
        Assert.That(DAL.ExistData(3, "Juan Perez"), [Is].EqualTo(0))
        Assert.That(DAL.GetEntityObject(Id).Id, [Is].EqualTo(0))
        Assert.That(DAL.GetEntityObject(3, "Juan Perez"), [Is].Null)
    End Sub

    <Test>
    Public Sub AssignmentsAreSavedListedByControlIdAndDeleted()
        Dim Users As New CLS_AsignarUsuario_BAL
        Dim Clients As New CLS_AsignarCliente_BAL
        ' Two users and one client are saved under control id 77. Id 78 gets none, so its lookup
        ' must return Nothing rather than an empty table.
        Users.Save(New CLS_AsignarUsuario_Info With {.IdUsuario = 3, .Nombre = "Juan Perez", .Email = "juan@validanet.example", .IdAccessControl = 77})
        Users.Save(New CLS_AsignarUsuario_Info With {.IdUsuario = 2, .Nombre = "Maria Lopez", .Email = "maria@validanet.example", .IdAccessControl = 77})
        Clients.Save(New CLS_AsignarCliente_Info With {.Email = "ventas@papelera.example", .IdAccessControl = 77})

        Dim UserRows = Users.GetEntityObjectByIdControl(77)
        Assert.That(UserRows.Rows.Count, [Is].EqualTo(2))
        ' The listing's first column is IdUsuario, read back as Double, so Field(Of Double) is
        ' required. Its first row is user 3, the first one saved.
        Assert.That(UserRows.Columns(0).ColumnName, [Is].EqualTo("IdUsuario"))
        Assert.That(UserRows.Rows(0).Field(Of Double)("IdUsuario"), [Is].EqualTo(3.0))
        Assert.That(Clients.GetEntityObjectByIdControl(77).Rows(0)("Email"), [Is].EqualTo("ventas@papelera.example"))
        Assert.That(Users.GetEntityObjectByIdControl(78), [Is].Null)

        ' Delete by control id returns the number of rows removed, here 2. Afterwards both lookups
        ' return Nothing, not empty tables.
        Assert.That(Users.Delete(77), [Is].EqualTo(2))
        Clients.Delete(77)
        Assert.That(Users.GetEntityObjectByIdControl(77), [Is].Null)
        Assert.That(Clients.GetEntityObjectByIdControl(77), [Is].Null)
    End Sub

    <Test>
    Public Sub VerifyIsAdminOnlyForTheTopBoss()
        ' This business object needs its connection string set explicitly to the password
        ' connection before VerifyIsAdmin can query.
        Dim BAL As New CLS_User_Minetra_BAL With {.ConnectionString = CONFIG.CONN_STRING_PASS}
        ' Only user id 1 is admin here; ids 2 and 999 both give False.
        Assert.That(BAL.VerifyIsAdmin(1), [Is].True)
        Assert.That(BAL.VerifyIsAdmin(2), [Is].False)
        Assert.That(BAL.VerifyIsAdmin(999), [Is].False)
    End Sub

    <Test>
    Public Sub DigitalDocumentIsFoundByItsControlNumberWrittenOtherwise()
        Dim Types = New CLS_MAESTRA().GetHeaderTableName("Digital_DoctosTipos")
        ' Registers the "PDF" type under "FactRecibidas", so the list query can return its
        ' description "Factura PDF" for the document inserted below.
        Functions.InsertinBook("Digital_DoctosTipos", New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues) From {
            New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavePadre", "FactRecibidas", ModEnums.FieldType.Chr),
            New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClaveDocto", "PDF", ModEnums.FieldType.Chr),
            New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("Descripcion", "Factura PDF", ModEnums.FieldType.Txt)}, Nothing)
        ' A temp file with PDF-like text is the content that Insert stores and
        ' GetDocumentFileFromDb must return byte for byte.
        Dim File = IO.Path.GetTempFileName()
        IO.File.WriteAllText(File, "%PDF-1.4 documento")
        Dim DAL As New CLS_DigitalDocumentsDAL
        ' Called before the searches below. Those find control number "F-00123" when asked for
        ' "A123", both sharing the digits 123, and find nothing for "124".
        DAL.CreatefGetNumericValueString()
        ' A random owner key, "R" plus 11 hex characters, keeps documents from earlier runs out of
        ' these searches.
        Dim Owner = "R" & Guid.NewGuid.ToString("N").Substring(0, 11).ToUpper
        Dim Info As New CLS_DigitalDocumentsInfo With {.ClavePropietario = Owner, .NoControl = "F-00123", .ClavePadre = "FactRecibidas", .ClaveDocto = "PDF", .FileFullName = File}
        ' Insert must both return the new id and write that same positive id back into Info.Id.
        Assert.That(DAL.Insert(Info), [Is].EqualTo(Info.Id).And.GreaterThan(0))

        Dim Found = DAL.GetDigitalDocumentsList(Owner, "A123", "FactRecibidas")
        Assert.That(Found.Rows.Count, [Is].EqualTo(1))
        Assert.That(Found.Rows(0)("Descripcion"), [Is].EqualTo("Factura PDF"))
        Assert.That(Found.Rows(0)("HasObservaciones"), [Is].EqualTo(False))
        Assert.That(DAL.GetDocumentFileFromDb(Info), [Is].EqualTo(IO.File.ReadAllBytes(File)))
        Assert.That(DAL.GetDigitalDocumentsList(Owner, "124", "FactRecibidas").Rows.Count, [Is].EqualTo(0))
    End Sub

End Class
