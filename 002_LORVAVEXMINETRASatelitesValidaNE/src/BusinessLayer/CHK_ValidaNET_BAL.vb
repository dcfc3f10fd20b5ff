Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.AssemblyStructures

Namespace BusinessLayer

    ''' <summary>
    ''' Table check of ValidaNET: creates or brings up to date the five books of the scanning
    ''' add-on and the six books of ValidaNET, one progress step per book.
    ''' </summary>
    Public Class CHK_ValidaNET_BAL

#Region "Declarations"
        ''' <summary>
        ''' Percent of the books done, raised after each book.
        ''' </summary>
        Public Event ProgressPercent(ByVal Percent As Short)

        Private m_Total As Integer

        ''' <summary>
        ''' One row per book done (Paso, Libro), added as the check goes.
        ''' </summary>
        Public ReadOnly Property ProgressTable As New DataTable("Progress")
#End Region

#Region "Constructors"
        Public Sub New()
            ProgressTable.Columns.Add("Paso", GetType(Integer))
            ProgressTable.Columns.Add("Libro", GetType(String))
        End Sub
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Returns the number of books checked.
        ''' </summary>
        Public Function ExecuteAssemblyBookStructure() As Integer
            Try
                ProgressTable.Rows.Clear()
                Dim Structures As New List(Of CoreFoundation.eBOOK.BusinessLayer.CLS_AssemblyStructure) From {New CLS_Digitalizador(My.Resources.AssemblyName), New CLS_ValidaNET(My.Resources.AssemblyName)}
                m_Total = Structures.Sum(Function(s) s.GetDefaultBookStruct().Count)
                For Each AssemblyStructure In Structures
                    AddHandler AssemblyStructure.BookStructureExecuted, AddressOf BookStructureExecuted
                    AssemblyStructure.ExecuteAssemblyBookStructure()
                Next
                Return ProgressTable.Rows.Count
            Catch ex As Exception
                Throw New Exception(String.Format("CHK_ValidaNET_BAL.ExecuteAssemblyBookStructure: {0}", ex.Message))
            End Try
        End Function
#End Region

#Region "Private Methods"
        Private Sub BookStructureExecuted(ByVal Book As CLS_BookStructure)
            ProgressTable.Rows.Add(ProgressTable.Rows.Count + 1, Book.Book.Name)
            RaiseEvent ProgressPercent(CShort(ProgressTable.Rows.Count * 100 \ m_Total))
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' The table check under the name CHKAUTO uses.
    ''' </summary>
    Public Class CLS_ChkValidaNet
        Inherits CHK_ValidaNET_BAL
    End Class

End Namespace
