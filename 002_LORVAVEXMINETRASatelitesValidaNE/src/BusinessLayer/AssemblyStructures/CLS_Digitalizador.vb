' Declares the Digitalizador module's book definitions and installs its extra database columns.
' GetDefaultBookStruct calls five builder methods in a fixed order. Each builder fills a
' CLS_BookInfo, a collection of CLS_Template_Fields and a CLS_Template, then packs them into a
' CLS_BookStructure under the assembly name it receives. ExecuteAssemblyBookStructure runs the
' base setup first and then AlterTableDocumentos, which adds three columns to the physical table
' of the DIGITAL_Documentos book. Every builder reads the global gUsuario.Login, so a user must be
' set before any of them is called, and each failure is rethrown with a prefix naming the method.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer, LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.[GLOBAL]


Namespace BusinessLayer.AssemblyStructures

    ''' <summary>
    ''' Module descriptor: the overrides report its name, description, icon and books, and the SQL
    ''' step extends one of its tables.
    ''' </summary>
    Public Class CLS_Digitalizador
        Inherits CLS_AssemblyStructure


#Region "Public constructor"
        ''' <summary>
        ''' Stores the given name over the field's initial value; GetAssemblyName and
        ''' GetDefaultBookStruct both use it, and a Nothing or empty name is kept as given.
        ''' </summary>
        Public Sub New(ByVal AssemblyName As String)
            _AssemblyName = AssemblyName
        End Sub
#End Region


#Region "Public Methods"
        ''' <summary>
        ''' Order matters: the base setup runs before the ALTER step, because the added columns go
        ''' on a table that the SQL can only alter once it exists. With no Return statement, a
        ''' successful call yields the Integer default 0.
        ''' </summary>
        Public Overrides Function ExecuteAssemblyBookStructure() As Integer
            Try
                'Asegurar que la configuracion general del modulo existe
                MyBase.ExecuteAssemblyBookStructure()
                'Alter Table table to add fields
                AlterTableDocumentos()

            Catch ex As Exception
                ' A failure from either step reaches the caller as a new Exception whose message
                ' is the original message prefixed with the class and method name.
                Throw New Exception(String.Format("CLS_Digitalizador.ExecuteAssemblyBookStructure: {0}", ex.Message))
            End Try
        End Function


        ''' <summary>
        ''' Devuelve una descripcion del complemento
        ''' </summary>
        Public Overrides Function GetAssemblyDescription() As String
            ' Returns the constant declared under Atributos, so it is the same for every instance.
            Return _AssemblyDescription
        End Function


        ''' <summary>
        ''' Devuelve la imagen del icono del complemento
        ''' </summary>
        Public Overrides Function GetAssemblyIcon() As Image
            ' The icon comes from the project's resources, not from the assembly name passed to
            ' the constructor.
            Return My.Resources.validanet_02
        End Function

        ''' <summary>
        ''' Devuelve el nombre del complemento
        ''' </summary>
        Public Overrides Function GetAssemblyName() As String
            ' Reflects whatever the constructor received.
            Return _AssemblyName
        End Function

        ''' <summary>
        ''' Devuelve el URL donde se localiza el complemento
        ''' </summary>
        Public Overrides Function GetAssemblyUrl() As String
            Return "http://www.invoices.example"
        End Function

        ''' <summary>
        ''' Devuelve un listado con la estructura BOOKS que conforman al modulo.
        ''' </summary>
        Public Overrides Function GetDefaultBookStruct() As List(Of CLS_BookStructure)
            ' A new list is built on every call, so a caller that changes it does not affect later
            ' calls.
            Dim ListBooksStruct As New List(Of CLS_BookStructure)
            Try
                ' Books are added in this order: configuration, parent documents, document types,
                ' documents, notes; code that walks the list sees them in this sequence.
                ListBooksStruct.Add(GetDigitalConfiguracionBookStructure(_AssemblyName))
                ListBooksStruct.Add(GetDocumentosPadreBookStructure(_AssemblyName))
                ListBooksStruct.Add(GetTipoDocumentosBookStructure(_AssemblyName))
                ListBooksStruct.Add(GetDigitalDocumentosBookStructure(_AssemblyName))
                ListBooksStruct.Add(GetNotasObservacionesBookStructure(_AssemblyName))

                Return ListBooksStruct

            Catch ex As Exception
                ' If any builder throws, no partial list is returned, and the message gains a
                ' second prefix; for example a failing types builder yields
                ' "CLS_AssemblyStructure.GetDefaultBookStruct:
                ' Digital.GetTipoDocumentosBookStructure: " followed by the original message.
                Throw New Exception(String.Format("CLS_AssemblyStructure.GetDefaultBookStruct: {0}", ex.Message))
            End Try
        End Function


#End Region


#Region "Propiedades GET Book Structures "


#Region "Book Digitalizacion Configuracion"
        ''' <summary>
        ''' The structure uses whatever name the caller passes, not necessarily the one set in the
        ''' constructor.
        ''' </summary>
        Public Function GetDigitalConfiguracionBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try

                'DECLARA STRING QUE AYUDA A LLENAR EL BOOK ESTRUCTURE
                Dim strDescription As String = "Book para almacenar configuracion de Digitalizador."

                'Configura el BOOK
                Dim DigitalConfigBook As New CLS_BookInfo
                ' Folio counters start at 1 for the new book; every builder in this class uses the
                ' same starting values.
                DigitalConfigBook.ActualFolio = 1
                DigitalConfigBook.InitialFolio = 1
                ' Reads the global gUsuario; if it is not set, the resulting error is caught below
                ' and rethrown with this method's prefix.
                DigitalConfigBook.LastUser = gUsuario.Login
                ' The book name is also copied into the template's Description further down, so
                ' the two always carry the same string.
                DigitalConfigBook.Name = "DIGITAL_Config"
                DigitalConfigBook.Description = "Digitalizador Configuracion"
                DigitalConfigBook.Status = CLS_BookInfo.eStatus.Activo
                DigitalConfigBook.IsForModule = True
                ' ModuleName comes from the resource string, not from the AssemblyName parameter,
                ' so it stays the same whatever name the caller passes.
                DigitalConfigBook.ModuleName = My.Resources.AssemblyName

                'DECLARA EL TEMPLATE (CAMPOS) DEL BOOK
                Dim DigitalConfigTemplateFields As New CLS_Template_Field_Collection

                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                Dim TemplateField As New CLS_Template_Fields
                ' Fields are stacked vertically: Coord_X stays 0 and Coord_Y rises by 20 per
                ' field, giving 0 and 20 here and up to 140 in the documents book.
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 0
                TemplateField.Description = "Directorio [Entrada]"
                TemplateField.Documentation = "Directorio de entrada de la Interfaz"
                TemplateField.FieldName = "DirectorioEntrada"
                TemplateField.FieldType = "TEXTO"
                ' Both configuration fields are optional and both have TabIndex 0, unlike the
                ' other books, whose fields step their TabIndex.
                TemplateField.isMandatory = False
                ' Length 500 pairs with Width 500 for these text fields; key fields elsewhere pair
                ' Length 50 with Width 112.
                TemplateField.Length = 500
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                ' Every field in this class uses SectionType "E" and, apart from DocumentoId in
                ' the notes book, an empty Letter.
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 0
                TemplateField.Width = 500
                DigitalConfigTemplateFields.Add(TemplateField)

                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 20
                TemplateField.Description = "Tipo archivo [Extencion]"
                TemplateField.Documentation = "Extencion de los archivos a procesar"
                TemplateField.FieldName = "FileExtension"
                TemplateField.FieldType = "TEXTO"
                TemplateField.isMandatory = False
                TemplateField.Length = 500
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 0
                TemplateField.Width = 500
                DigitalConfigTemplateFields.Add(TemplateField)


                ' DECLARA EL CONTRUCTOR DEL TEMPLATE
                Dim DigitalConfigTemplate As New CLS_Template
                DigitalConfigTemplate.Description = DigitalConfigBook.Name
                DigitalConfigTemplate.Fields = DigitalConfigTemplateFields
                ' Every template is stamped with the shared TemplateVersion constant, so all five
                ' books carry the same version.
                DigitalConfigTemplate.Version = TemplateVersion

                ' RETORNA LA NUEVA ESTRUCTURA DEL BOOK
                Return New CLS_BookStructure(AssemblyName, DigitalConfigBook, strDescription, DigitalConfigTemplate)

            Catch ex As Exception
                Throw New Exception("Digital.GetDigitalConfigBookStructure: " & ex.Message)
            End Try
        End Function
#End Region


#Region "Book DocumentosPadre "
        ''' <summary>
        ''' Builds the DIGITAL_DoctosPadre book with a mandatory CLAVE field named Clave and a
        ''' mandatory text Descripcion, following the same steps as the configuration builder.
        ''' </summary>
        Public Function GetDocumentosPadreBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try

                'DECLARA STRING QUE AYUDA A LLENAR EL BOOK ESTRUCTURE
                Const BOOK_DESCRIPTION As String = "Book para almacenar la configuración de Documentos padre."

                'Configura el BOOK
                Dim DigitalDoctosPadreBook As New CLS_BookInfo
                DigitalDoctosPadreBook.ActualFolio = 1
                DigitalDoctosPadreBook.InitialFolio = 1
                DigitalDoctosPadreBook.LastUser = gUsuario.Login
                DigitalDoctosPadreBook.Name = "DIGITAL_DoctosPadre"
                DigitalDoctosPadreBook.Description = "Digitalizador Documentos Padre"
                DigitalDoctosPadreBook.Status = CLS_BookInfo.eStatus.Activo
                DigitalDoctosPadreBook.IsForModule = True
                DigitalDoctosPadreBook.ModuleName = My.Resources.AssemblyName

                'DECLARA EL TEMPLATE (CAMPOS) DEL BOOK
                Dim DigitalDoctosPadreTemplateFields As New CLS_Template_Field_Collection

                ''CAMPOS DEL BOOK PARA ALMACENAR DATOS
                Dim TemplateField As New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 0
                TemplateField.Description = "Clave"
                TemplateField.Documentation = "Clave del Documento"
                TemplateField.FieldName = "Clave"
                ' FieldType CLAVE is paired throughout this class with Length 50 and Width 112.
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 0
                TemplateField.Width = 112
                DigitalDoctosPadreTemplateFields.Add(TemplateField)


                ''CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 20
                TemplateField.Description = "Descripcion"
                TemplateField.Documentation = "Descripcion del Documento"
                TemplateField.FieldName = "Descripcion"
                TemplateField.FieldType = "TEXTO"
                TemplateField.isMandatory = True
                TemplateField.Length = 500
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                ' TabIndex 10 puts Descripcion after Clave (0) in tab order, matching their
                ' Coord_Y order of 0 then 20.
                TemplateField.TabIndex = 10
                TemplateField.Width = 500
                DigitalDoctosPadreTemplateFields.Add(TemplateField)


                ' DECLARA EL CONTRUCTOR DEL TEMPLATE
                Dim DigitalDoctosPadreTemplate As New CLS_Template
                DigitalDoctosPadreTemplate.Description = DigitalDoctosPadreBook.Name
                DigitalDoctosPadreTemplate.Fields = DigitalDoctosPadreTemplateFields
                DigitalDoctosPadreTemplate.Version = TemplateVersion

                ' RETORNA LA NUEVA ESTRUCTURA DEL BOOK
                Return New CLS_BookStructure(AssemblyName, DigitalDoctosPadreBook, BOOK_DESCRIPTION, DigitalDoctosPadreTemplate)

            Catch ex As Exception
                ' Each builder wraps its own errors with a distinct prefix before
                ' GetDefaultBookStruct wraps them again.
                Throw New Exception("Digital.GetDocumentosPadreBookStructure: " & ex.Message)
            End Try
        End Function
#End Region


#Region "Book tipo documentos "
        ''' <summary>
        ''' Builds DIGITAL_DoctosTipos with four mandatory fields at Coord_Y 0, 20, 40, 60 and
        ''' TabIndex 0, 10, 20, 30, so tab order follows screen order.
        ''' </summary>
        Public Function GetTipoDocumentosBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try

                'DECLARA STRING QUE AYUDA A LLENAR EL BOOK ESTRUCTURE
                Const BOOK_DESCRIPTION As String = "Book para almacenar la configuración de Tipos de Dctos"

                'Configura el BOOK
                Dim DigitalTipoDoctosBook As New CLS_BookInfo
                DigitalTipoDoctosBook.ActualFolio = 1
                DigitalTipoDoctosBook.InitialFolio = 1
                DigitalTipoDoctosBook.LastUser = gUsuario.Login
                DigitalTipoDoctosBook.Name = "DIGITAL_DoctosTipos"
                DigitalTipoDoctosBook.Description = "Digitalizador Tipos de Documentos"
                DigitalTipoDoctosBook.Status = CLS_BookInfo.eStatus.Activo
                DigitalTipoDoctosBook.IsForModule = True
                DigitalTipoDoctosBook.ModuleName = My.Resources.AssemblyName

                'DECLARA EL TEMPLATE (CAMPOS) DEL BOOK
                Dim DigitalTipoDoctosTemplateFields As New CLS_Template_Field_Collection

                ''CAMPOS DEL BOOK PARA ALMACENAR DATOS
                Dim TemplateField As New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 0
                TemplateField.Description = "ClavePadre"
                TemplateField.Documentation = "Clave Docto Padre"
                ' ClavePadre and ClaveDocto use the same field names, type and length as the
                ' fields of the same names in DIGITAL_Documentos.
                TemplateField.FieldName = "ClavePadre"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 0
                TemplateField.Width = 112
                DigitalTipoDoctosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 20
                TemplateField.Description = "ClaveDocto"
                TemplateField.Documentation = "Clave Docto"
                TemplateField.FieldName = "ClaveDocto"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 10
                TemplateField.Width = 112
                DigitalTipoDoctosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 40
                TemplateField.Description = "Descripcion"
                TemplateField.Documentation = "Descripcion del Documento"
                TemplateField.FieldName = "Descripcion"
                TemplateField.FieldType = "TEXTO"
                TemplateField.isMandatory = True
                TemplateField.Length = 500
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 20
                TemplateField.Width = 500
                DigitalTipoDoctosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 60
                TemplateField.Description = "ClaveEquivalenc"
                TemplateField.Documentation = "Clave Equivalencia ERP"
                ' Fourth key field; like the other keys it is mandatory with Length 50 and Width
                ' 112, and its FieldName is kept exactly as written.
                TemplateField.FieldName = "ClaveEquivalenc"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 30
                TemplateField.Width = 112
                DigitalTipoDoctosTemplateFields.Add(TemplateField)


                ' DECLARA EL CONTRUCTOR DEL TEMPLATE
                Dim DigitalDoctosTemplate As New CLS_Template
                ' As in every builder, the template's Description is the book name.
                DigitalDoctosTemplate.Description = DigitalTipoDoctosBook.Name
                DigitalDoctosTemplate.Fields = DigitalTipoDoctosTemplateFields
                DigitalDoctosTemplate.Version = TemplateVersion

                ' RETORNA LA NUEVA ESTRUCTURA DEL BOOK
                Return New CLS_BookStructure(AssemblyName, DigitalTipoDoctosBook, BOOK_DESCRIPTION, DigitalDoctosTemplate)

            Catch ex As Exception
                Throw New Exception("Digital.GetTipoDocumentosBookStructure: " & ex.Message)
            End Try
        End Function
#End Region


#Region "Book Documento"
        ''' <summary>
        ''' Builds DIGITAL_Documentos with eight mandatory fields; its physical table later receives
        ''' the FileSize, FileData and IsChecked columns from AlterTableDocumentos.
        ''' </summary>
        Public Function GetDigitalDocumentosBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try

                'DECLARA STRING QUE AYUDA A LLENAR EL BOOK ESTRUCTURE
                Const BOOK_DESCRIPTION As String = "Book para almacenar los Documentos digitales"

                'Configura el BOOK
                Dim DigitalDocumentosBook As New CLS_BookInfo
                DigitalDocumentosBook.ActualFolio = 1
                DigitalDocumentosBook.InitialFolio = 1
                DigitalDocumentosBook.LastUser = gUsuario.Login
                DigitalDocumentosBook.Name = "DIGITAL_Documentos"
                DigitalDocumentosBook.Description = "Digitalizador de Documentos"
                DigitalDocumentosBook.Status = CLS_BookInfo.eStatus.Activo
                DigitalDocumentosBook.IsForModule = True
                DigitalDocumentosBook.ModuleName = My.Resources.AssemblyName

                'DECLARA EL TEMPLATE (CAMPOS) DEL BOOK 
                Dim DigitalDocumentosTemplateFields As New CLS_Template_Field_Collection

                ''CAMPOS DEL BOOK PARA ALMACENAR DATOS
                Dim TemplateField As New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 0
                TemplateField.Description = "ClavePropietario"
                TemplateField.Documentation = "Clave [RFC] del Emisor"
                TemplateField.FieldName = "ClavePropietario"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 0
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)

                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 20
                TemplateField.Description = "No. de Control"
                TemplateField.Documentation = "Numero de Control del Documento."
                TemplateField.FieldName = "NoControl"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                ' TabIndex here steps 0, 5, 10, 15 and then 20, 30, 40, 50, so tab order still
                ' follows the Coord_Y order from 0 to 140.
                TemplateField.TabIndex = 5
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 40
                TemplateField.Description = "No. de Orden"
                TemplateField.Documentation = "Numero de Orden del Documento."
                TemplateField.FieldName = "NoOrden"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 10
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)

                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 60
                TemplateField.Description = "No. de Remision"
                TemplateField.Documentation = "Numero de Remision del Documento."
                TemplateField.FieldName = "NoRemision"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 15
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 80
                TemplateField.Description = "ClaveDocto"
                TemplateField.Documentation = "Clave Docto"
                TemplateField.FieldName = "ClaveDocto"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 20
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 100
                TemplateField.Description = "ClavePadre"
                TemplateField.Documentation = "Clave Padre"
                TemplateField.FieldName = "ClavePadre"
                TemplateField.FieldType = "CLAVE"
                TemplateField.isMandatory = True
                TemplateField.Length = 50
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 30
                TemplateField.Width = 112
                DigitalDocumentosTemplateFields.Add(TemplateField)


                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 120
                TemplateField.Description = "FileFullName"
                TemplateField.Documentation = "Ruta completa del archivo digitalizado."
                ' Holds a full file path, so it gets Length 500 rather than the 50 used by key
                ' fields.
                TemplateField.FieldName = "FileFullName"
                TemplateField.FieldType = "TEXTO"
                TemplateField.isMandatory = True
                TemplateField.Length = 500
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 40
                TemplateField.Width = 500
                DigitalDocumentosTemplateFields.Add(TemplateField)

                'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                TemplateField = New CLS_Template_Fields
                TemplateField.Coord_X = 0
                TemplateField.Coord_Y = 140
                TemplateField.Description = "Observaciones"
                TemplateField.Documentation = "Observaciones"
                TemplateField.FieldName = "Observaciones"
                TemplateField.FieldType = "TEXTO"
                TemplateField.isMandatory = True
                ' Observaciones is the largest field, with Length 4000 and Width 700; the notes
                ' book defines it with the same pair.
                TemplateField.Length = 4000
                TemplateField.Letter = ""
                TemplateField.Read_Only = False
                TemplateField.SectionType = "E"
                TemplateField.TabIndex = 50
                TemplateField.Width = 700
                DigitalDocumentosTemplateFields.Add(TemplateField)


                ' DECLARA EL CONTRUCTOR DEL TEMPLATE
                Dim DigitalDocumentosTemplate As New CLS_Template
                DigitalDocumentosTemplate.Description = DigitalDocumentosBook.Name
                DigitalDocumentosTemplate.Fields = DigitalDocumentosTemplateFields
                DigitalDocumentosTemplate.Version = TemplateVersion

                ' RETORNA LA NUEVA ESTRUCTURA DEL BOOK
                Return New CLS_BookStructure(AssemblyName, DigitalDocumentosBook, BOOK_DESCRIPTION, DigitalDocumentosTemplate)

            Catch ex As Exception
                Throw New Exception("Digital.GetDigitalDocumentosBookStructure: " & ex.Message)
            End Try
        End Function
#End Region


#Region "Book Notas/Observaciones "
        ''' <summary>
        ''' Builds the notes book, tied to the module like the other four books.
        ''' </summary>
        Public Function GetNotasObservacionesBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' The inner catch adds the method prefix; the outer catch rethrows that
            ' already-wrapped exception, so the message is prefixed only once.
            Try
                Try

                    'DECLARA STRING QUE AYUDA A LLENAR EL BOOK ESTRUCTURE
                    Const BOOK_DESCRIPTION As String = "Book para almacenar las Notas/Observaciones de cada Documentos"

                    'Configura el BOOK
                    Dim DigitalNotasBook As New CLS_BookInfo
                    DigitalNotasBook.ActualFolio = 1
                    DigitalNotasBook.InitialFolio = 1
                    DigitalNotasBook.LastUser = gUsuario.Login
                    ' ClavePropietario and NoControl below repeat the first two fields of
                    ' DIGITAL_Documentos with the same names, positions, lengths and TabIndex
                    ' values.
                    DigitalNotasBook.Name = "DIGITAL_Notes"
                    DigitalNotasBook.Description = "Notas de Documentos"
                    DigitalNotasBook.Status = CLS_BookInfo.eStatus.Activo
                    DigitalNotasBook.IsForModule = True
                    DigitalNotasBook.ModuleName = My.Resources.AssemblyName

                    'DECLARA EL TEMPLATE (CAMPOS) DEL BOOK 
                    Dim DigitalNotasTemplateFields As New CLS_Template_Field_Collection

                    ''CAMPOS DEL BOOK PARA ALMACENAR DATOS
                    Dim TemplateField As New CLS_Template_Fields
                    TemplateField.Coord_X = 0
                    TemplateField.Coord_Y = 0
                    TemplateField.Description = "ClavePropietario"
                    TemplateField.Documentation = "Clave [RFC] del Emisor"
                    TemplateField.FieldName = "ClavePropietario"
                    TemplateField.FieldType = "CLAVE"
                    TemplateField.isMandatory = True
                    TemplateField.Length = 50
                    TemplateField.Letter = ""
                    TemplateField.Read_Only = False
                    TemplateField.SectionType = "E"
                    TemplateField.TabIndex = 0
                    TemplateField.Width = 112
                    DigitalNotasTemplateFields.Add(TemplateField)

                    'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                    TemplateField = New CLS_Template_Fields
                    TemplateField.Coord_X = 0
                    TemplateField.Coord_Y = 20
                    TemplateField.Description = "No. de Control"
                    TemplateField.Documentation = "Numero de Control del Documento."
                    TemplateField.FieldName = "NoControl"
                    TemplateField.FieldType = "CLAVE"
                    TemplateField.isMandatory = True
                    TemplateField.Length = 50
                    TemplateField.Letter = ""
                    TemplateField.Read_Only = False
                    TemplateField.SectionType = "E"
                    TemplateField.TabIndex = 5
                    TemplateField.Width = 112
                    DigitalNotasTemplateFields.Add(TemplateField)


                    'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                    TemplateField = New CLS_Template_Fields
                    TemplateField.Coord_X = 0
                    TemplateField.Coord_Y = 40
                    TemplateField.Description = "Id (NUM_DOC) del Documento"
                    TemplateField.Documentation = "Id del Documento."
                    TemplateField.FieldName = "DocumentoId"
                    ' DocumentoId is the only NUMERO field in this class and the only one with a
                    ' non-empty Letter; it is optional, so a note can be stored without it.
                    TemplateField.FieldType = "NUMERO"
                    TemplateField.isMandatory = False
                    TemplateField.Length = 50
                    TemplateField.Letter = "A"
                    TemplateField.Read_Only = False
                    TemplateField.SectionType = "E"
                    TemplateField.TabIndex = 10
                    TemplateField.Width = 112
                    DigitalNotasTemplateFields.Add(TemplateField)


                    'CAMPOS DEL BOOK PARA ALMACENAR DATOS
                    TemplateField = New CLS_Template_Fields
                    TemplateField.Coord_X = 0
                    TemplateField.Coord_Y = 60
                    TemplateField.Description = "Observaciones"
                    TemplateField.Documentation = "Observaciones"
                    TemplateField.FieldName = "Observaciones"
                    TemplateField.FieldType = "TEXTO"
                    TemplateField.isMandatory = True
                    TemplateField.Length = 4000
                    TemplateField.Letter = ""
                    TemplateField.Read_Only = False
                    TemplateField.SectionType = "E"
                    ' TabIndex 15 follows DocumentoId's 10, keeping tab order equal to Coord_Y
                    ' order.
                    TemplateField.TabIndex = 15
                    TemplateField.Width = 700
                    DigitalNotasTemplateFields.Add(TemplateField)


                    ' DECLARA EL CONTRUCTOR DEL TEMPLATE
                    Dim DigitalNotasTemplate As New CLS_Template
                    DigitalNotasTemplate.Description = DigitalNotasBook.Name
                    DigitalNotasTemplate.Fields = DigitalNotasTemplateFields
                    DigitalNotasTemplate.Version = TemplateVersion

                    ' RETORNA LA NUEVA ESTRUCTURA DEL BOOK
                    Return New CLS_BookStructure(AssemblyName, DigitalNotasBook, BOOK_DESCRIPTION, DigitalNotasTemplate)
                Catch ex As Exception
                    Throw New Exception("Digital.GetNotasObservacionesBookStructure: " & ex.Message)
                End Try
            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region

#End Region


#Region "Alteraciones a tablas"
        ''' <summary>
        ''' Crear los campos extras de la tabla Documentos
        ''' </summary>
        Public Sub AlterTableDocumentos()
            Try
                'Instancia de la clase de Maestra
                Dim objMaestra As New LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.CLS_MAESTRA
                'Obtiene el nombre fisico de la tabla. Pasa un Book o el nombre de la tabla
                Dim TableArchivoNombre = objMaestra.GetHeaderTableName("Digital_Documentos")
                'Nombre de la tabla como literal SQL
                Dim TableArchivoLiteral = TableArchivoNombre.Replace("'", "''")

                ' All three checks go into one batch, so a single ExecuteNonQuery applies them in
                ' one round trip.
                Dim sbSQL As New System.Text.StringBuilder()

                ' Each block adds its column only when INFORMATION_SCHEMA.COLUMNS has no row for
                ' that table and column, so running this again after the columns exist changes
                ' nothing.
                sbSQL.AppendLine(String.Format("if (not exists(select top 1 data_type from INFORMATION_SCHEMA.COLUMNS where (table_name='{0}')and(column_name='{1}'))) ", TableArchivoLiteral, "FileSize"))
                sbSQL.AppendLine("begin ")
                ' FileSize is a float column, so sizes are stored as approximate numbers.
                sbSQL.AppendLine(String.Format("     ALTER TABLE {0} ADD {1} float ", TableArchivoNombre, "FileSize"))
                sbSQL.AppendLine("end")

                sbSQL.AppendLine(String.Format("if (not exists(select top 1 data_type from INFORMATION_SCHEMA.COLUMNS where (table_name='{0}')and(column_name='{1}'))) ", TableArchivoLiteral, "FileData"))
                sbSQL.AppendLine("begin ")
                ' FileData uses the SQL Server image type, a binary large-object column.
                sbSQL.AppendLine(String.Format("     ALTER TABLE {0} ADD {1} image ", TableArchivoNombre, "FileData"))
                sbSQL.AppendLine("end")

                sbSQL.AppendLine(String.Format("if (not exists(select top 1 data_type from INFORMATION_SCHEMA.COLUMNS where (table_name='{0}')and(column_name='{1}'))) ", TableArchivoLiteral, "IsChecked"))
                sbSQL.AppendLine("begin ")
                ' DEFAULT 0 attaches a default constraint; in SQL Server, rows already in the
                ' table get NULL for a new nullable column unless WITH VALUES is given, while
                ' later inserts that omit it get 0.
                sbSQL.AppendLine(String.Format("     ALTER TABLE {0} ADD {1} bit DEFAULT 0", TableArchivoNombre, "IsChecked"))
                sbSQL.AppendLine("end")

                ' Runs on CONFIG.SystemConnectionString; a SQL error propagates to the caller
                ' through the catch below.
                SqlHelper.ExecuteNonQuery(sbSQL.ToString(), CONFIG.SystemConnectionString)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

#Region "Atributos"

        ''' <summary>
        ''' Initial value only; the constructor assigns the passed name over it.
        ''' </summary>
        Private _AssemblyName As String = "Dalvatix"
        ''' <summary>
        ''' Returned unchanged by GetAssemblyDescription.
        ''' </summary>
        Private Const _AssemblyDescription As String = "Complemento Digitalizador [Paperless] para almacenamiento de documentos."
        ''' <summary>
        ''' The untyped Const takes the type of its String literal; being Public, code outside the
        ''' class can read the version stamped into every template.
        ''' </summary>
        Public Const TemplateVersion = "4.0.2.2"

        Private Const CppInstaller As String = "vcredist_x86.exe"
        Private Const OpenSSLInstaller As String = "Win32OpenSSL_Light-0_9_8i.exe"
        Private Const OpenSSLExecutablePath As String = "C:\OpenSSL\bin\openssl.exe"
        Private Const DalvatixDefaultImageFile As String = "FondoDalvatix.jpg"

#End Region


    End Class


End Namespace
