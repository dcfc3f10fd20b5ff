Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer, LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.PROCNASA.[GLOBAL]


Namespace BusinessLayer.AssemblyStructures

    ''' <summary>
    ''' Install-time definition of ValidaNET's own books: SAP connection, access control, the user
    ''' and supplier assignments, the VN-ERP interface log and the paid-status history.
    ''' </summary>
    Public Class CLS_ValidaNET
        Inherits CLS_AssemblyStructure

#Region "Public constructor"
        ''' <summary>
        ''' Keeps the name handed in by the caller, replacing the "ValidaNET" default.
        ''' GetAssemblyName returns it, and GetBookStructure passes it to every CLS_BookStructure it
        ''' builds.
        ''' </summary>
        Public Sub New(ByVal AssemblyName As String)
            _AssemblyName = AssemblyName
        End Sub
#End Region

#Region "Public Methods"
        Public Overrides Function GetAssemblyDescription() As String
            Return _AssemblyDescription
        End Function

        Public Overrides Function GetAssemblyIcon() As Image
            ' The icon comes from the project's embedded resources.
            Return My.Resources.validanet_02
        End Function

        Public Overrides Function GetAssemblyName() As String
            Return _AssemblyName
        End Function

        Public Overrides Function GetAssemblyUrl() As String
            Return "http://www.invoices.example"
        End Function

        ''' <summary>
        ''' Devuelve un listado con la estructura BOOKS que conforman al modulo.
        ''' </summary>
        Public Overrides Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            ' Any failure while building a book is rethrown as a plain Exception that carries only
            ' the message, prefixed with this method's name.
            Try
                ' Builds six books in a fixed order. SAPConfigConnection turns its ten names into
                ' TEXTO fields of length 100 through Select, and the other books list their fields
                ' explicitly. The last book name, "Historial Estatus Pagado", contains spaces.
                Return New List(Of CLS_BookStructure) From {
                    GetBookStructure("SAPConfigConnection", "Configuracion de conexion SAP",
                        {"SAP_USERNAME", "SAP_PASSWORD", "SAP_CLIENT", "SAP_SYSTEMID", "SAP_APPSERVERHOST", "SAP_SYSTEMNUM", "SAP_LANGUAGE", "SAP_POOLSIZE", "SAP_SERVERNAME", "SAP_METHOD"}.Select(Function(f) Field(f, "TEXTO", 100)).ToArray),
                    GetBookStructure("MasterAccessControl", "Control de acceso por usuario",
                        {Field("IdUser", "NUMERO", 18), Field("NameUser", "TEXTO", 100), Field("UnasSignedMail", "LOGICO", 1)}),
                    GetBookStructure("AsignarUsuario", "Usuarios asignados al control de acceso",
                        {Field("IdUsuario", "NUMERO", 18), Field("Nombre", "TEXTO", 100), Field("Email", "TEXTO", 100), Field("Puesto", "TEXTO", 50), Field("IdAccessControl", "NUMERO", 18)}),
                    GetBookStructure("AsignarCliente", "Proveedores asignados al control de acceso",
                        {Field("Idcliente", "NUMERO", 18), Field("RazonSocial", "TEXTO", 250), Field("Rfc", "TEXTO", 20), Field("Email", "TEXTO", 100), Field("IdAccessControl", "NUMERO", 18)}),
                    GetBookStructure("BitacoraInterfaseVNERP", "Bitacora de la interfase VN-ERP",
                        {Field("Accion", "TEXTO", 50), Field("Documento", "TEXTO", 50), Field("UUID", "TEXTO", 50), Field("MesAnio", "TEXTO", 10), Field("Estatus", "TEXTO", 50), Field("FechaPago", "FECHA", 20), Field("Mensaje", "TEXTO", 4000)}),
                    GetBookStructure("Historial Estatus Pagado", "Historial de estatus pagado de los comprobantes",
                        {Field("Estatus", "TEXTO", 100), Field("UUID", "TEXTO", 50), Field("ComprobanteBookId", "NUMERO", 18), Field("ComprobanteId", "NUMERO", 18)})}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ValidaNET.GetDefaultBookStruct: {0}", ex.Message))
            End Try
        End Function
#End Region

#Region "Propiedades GET Book Structures "
        ''' <summary>
        ''' A book of the module, its fields stacked every 20 units down Y in the order given.
        ''' </summary>
        Public Function GetBookStructure(ByVal Name As String, ByVal Description As String, ByVal Fields As CLS_Template_Fields()) As CLS_BookStructure
            Try
                ' Every book starts at folio 1 and is active. gUsuario must already be set,
                ' because its Login is read here.
                Dim Book As New CLS_BookInfo
                Book.ActualFolio = 1
                Book.InitialFolio = 1
                Book.LastUser = gUsuario.Login
                Book.Name = Name
                Book.Description = Description
                Book.Status = CLS_BookInfo.eStatus.Activo
                ' The book is tagged as belonging to a module named after the resource
                ' AssemblyName, not after _AssemblyName.
                Book.IsForModule = True
                Book.ModuleName = My.Resources.AssemblyName

                Dim TemplateFields As New CLS_Template_Field_Collection
                ' Positions come from the order of the array: the third field (index 2) gets
                ' Coord_Y 40 and TabIndex 10. The field objects passed in are changed in place. An
                ' empty array gives an empty collection.
                For index = 0 To Fields.Length - 1
                    Fields(index).Coord_Y = index * 20
                    Fields(index).TabIndex = index * 5
                    TemplateFields.Add(Fields(index))
                Next

                Dim Template As New CLS_Template
                ' The template is described by the book's Name, not by its Description.
                Template.Description = Book.Name
                Template.Fields = TemplateFields
                ' Every template built here is stamped with TemplateVersion.
                Template.Version = TemplateVersion

                Return New CLS_BookStructure(_AssemblyName, Book, Description, Template)
            Catch ex As Exception
                ' The rethrown message names the book that failed.
                Throw New Exception(String.Format("CLS_ValidaNET.GetBookStructure({0}): {1}", Name, ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Sets the shared layout: X 0, width 112, section "E", optional and editable, with the
        ''' field name reused as description and documentation. GetBookStructure fills in Coord_Y
        ''' and TabIndex later.
        ''' </summary>
        Private Shared Function Field(ByVal FieldName As String, ByVal FieldType As String, ByVal Length As Integer) As CLS_Template_Fields
            Return New CLS_Template_Fields With {.Coord_X = 0, .Description = FieldName, .Documentation = FieldName, .FieldName = FieldName, .FieldType = FieldType,
                                                 .isMandatory = False, .Length = Length, .Letter = "", .Read_Only = False, .SectionType = "E", .Width = 112}
        End Function
#End Region

#Region "Atributos"
        ''' <summary>
        ''' The initial value only lasts until the constructor assigns the name passed in.
        ''' </summary>
        Private _AssemblyName As String = "ValidaNET"
        Private Const _AssemblyDescription As String = "Libros de ValidaNET: conexion SAP, control de acceso, bitacora VN-ERP e historial de estatus pagado."
        ''' <summary>
        ''' This is the template version stamped on every book template this class builds.
        ''' </summary>
        Public Const TemplateVersion = "4.0.2.2"
#End Region

    End Class

End Namespace
