Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Log of the sends to the VN-ERP interface (book "BitacoraInterfaseVNERP").
    ''' </summary>
    Public Class CLS_BitacoraInterfaseVNERP_BAL
        ''' <summary>
        ''' Save inserts into the book with this name. Comprobante_BAL logs every payment-complement
        ''' send through it.
        ''' </summary>
        Public Const BookName As String = "BitacoraInterfaseVNERP"

        ''' <summary>
        ''' Save only inserts, so each call adds one more log entry.
        ''' </summary>
        Public Function Save(ByVal BitacoraInfo As CLS_BitacoraInterfaseVNERP_Info) As Integer
            Try
                With BitacoraInfo
                    ' An unset FechaPago (Date.MinValue) is stored as Nothing. Any other date is
                    ' sent as text, for example 14:05:09 on a date becomes "yyyy-MM-dd 14:05:09".
                    ' The new id is written back onto the info object.
                    BitacoraInfo.Id = Functions.InsertinBook(BookName, New List(Of CLS_FieldValues) From {
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.Accion, .Accion, ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.Documento, .Documento, ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.UUID, .UUID, ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.MesAnio, .MesAnio, ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.Estatus, .Estatus, ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.FechaPago, If(.FechaPago = Date.MinValue, Nothing, .FechaPago.ToString("yyyy-MM-dd HH:mm:ss")), ModEnums.FieldType.Characters),
                        New CLS_FieldValues(CLS_BitacoraInterfaseVNERP_Info.FieldNames.Mensaje, .Mensaje, ModEnums.FieldType.Characters)}, Nothing)
                End With
                ' This is the id InsertinBook returned, which is now also in BitacoraInfo.Id.
                Return BitacoraInfo.Id
            Catch ex As Exception
                ' Only the message survives, prefixed with the method name.
                Throw New Exception(String.Format("CLS_BitacoraInterfaseVNERP_BAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
