' Holds a Name/Code lookup table, filled by running an SQL statement through
' mDataBase.GetDataTable, optionally with a blank first row. It binds that table to combo boxes
' and grid combo columns. Index accessors hide the blank row, while lookups by name or code search
' the table with filter expressions. Reloads refill the same table instance, so bound controls see
' the new rows.
Option Explicit On
Option Strict On

Public Class clsResouceData
    Private mDataBase As clsDataBase
    Private mSql As String
    Private mSpace As Boolean
    Private mDataTable As New DataTable
    Public mDataSet As New DataSet

    Public Sub New(ByRef objDataBase As clsDataBase, ByVal strSql As String, Optional ByVal bolSpace As Boolean = False)
        mDataBase = objDataBase
        mSql = strSql
        mSpace = bolSpace
        LoadData()
    End Sub

    Public Sub DistinctDataTable()
        Dim dataView As New DataView(mDataTable)
        ' ToTable builds a new table that holds only distinct Name/Code pairs; controls bound
        ' before this call keep the old table.
        mDataTable = dataView.ToTable(True, "Name", "Code")
    End Sub

    Public Sub SetComboBox(ByRef objComboBox As ComboBox)
        objComboBox.DataSource = mDataTable
        objComboBox.DisplayMember = "Name"
        objComboBox.ValueMember = "Code"
    End Sub

    Public Sub ResetComboBox(ByRef objComboBox As ComboBox)
        LoadData()
        SetComboBox(objComboBox)
    End Sub
    Public Sub SetComboBox_B(ByRef objComboBox As ComboBox)
        LoadData_B()
        SetComboBox(objComboBox)
    End Sub

    Public Sub SetComboBoxColumn(ByRef objComboBox As DataGridViewComboBoxColumn)
        objComboBox.DataSource = mDataTable
        objComboBox.DisplayMember = "Name"
        objComboBox.ValueMember = "Code"
    End Sub

    ''' <summary>
    ''' Excludes the blank row: three rows with mSpace give a count of 2.
    ''' </summary>
    Public Function GetCount() As Long
        If mDataTable Is Nothing Then
            GetCount = 0
        Else
            GetCount = mDataTable.Rows.Count
            If mSpace Then
                GetCount = GetCount - 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Inserts only when the code is absent, with quotes doubled for the filter. lngIndex is a raw
    ''' row position, so with mSpace, index 0 lands above the blank row.
    ''' </summary>
    Public Sub SetData(ByVal lngIndex As Long, ByRef strCode As String, ByRef strName As String)
        If mDataTable Is Nothing Then Exit Sub
        Dim drFound() As DataRow = mDataTable.Select("Code = '" & Replace(strCode, "'", "''") & "'")
        If drFound.Length = 0 Then
            Dim dr As DataRow = mDataTable.NewRow
            dr("Code") = strCode
            dr("Name") = strName
            mDataTable.Rows.InsertAt(dr, CInt(lngIndex))
        End If
    End Sub

    Public Sub GetData(ByVal lngIndex As Long, ByRef strCode As String, ByRef strName As String)
        ' The index here is logical: with mSpace, index 0 reads row 1. An index out of range gives
        ' two empty strings.
        If lngIndex < GetCount() Then
            If mSpace Then
                lngIndex = lngIndex + 1
            End If
            strCode = mDataTable.Rows(CInt(lngIndex)).Item("Code").ToString
            strName = mDataTable.Rows(CInt(lngIndex)).Item("Name").ToString
        Else
            strCode = ""
            strName = ""
        End If
    End Sub

    Public Function GetCode(ByVal strName As String) As String
        Dim dr() As DataRow = mDataTable.Select("Name = '" & sqlescape(strName) & "'")
        If dr.Length = 0 Then
            GetCode = ""
        Else
            GetCode = dr(0)("Code").ToString
        End If
    End Function

    Public Function GetName(ByVal stCode As String) As String
        Dim dr() As DataRow = mDataTable.Select("Code = '" & Replace(stCode, "'", "''") & "'")
        If dr.Length = 0 Then
            ' Returns a single space, unlike GetCode, which returns an empty string when nothing
            ' matches.
            GetName = " "
        Else
            GetName = dr(0)("Name").ToString
        End If
    End Function


    Private Function LoadData() As Object
        ' Clear removes rows but keeps the columns and the instance, so bindings survive a reload.
        ' The blank row fills columns 0 and 1 by position.
        mDataTable.Clear()
        If mDataBase.GetDataTable(mSql, mDataTable) = True Then
            If mSpace Then
                Dim dr As DataRow = mDataTable.NewRow
                dr(0) = DBNull.Value
                dr(1) = DBNull.Value
                mDataTable.Rows.InsertAt(dr, 0)
            End If
            LoadData = True
        Else
            ' Cleared again so that a failed load leaves no partial rows.
            mDataTable.Clear()
            LoadData = False
        End If
    End Function
    Private Function LoadData_B() As Object
        mDataTable.Clear()
        If mDataBase.GetDataTable(mSql, mDataTable) = True Then
            If mSpace Then
                Dim dr As DataRow = mDataTable.NewRow
                dr(0) = DBNull.Value
                ' Unlike LoadData, the blank row shows a placeholder label read from the language
                ' file, falling back to the built-in text.
                dr(1) = clsLang.ReadStr(gFile, "frm0104_MixingTables", "ComboBox2_F", "カップ容量選択")
                mDataTable.Rows.InsertAt(dr, 0)
            End If
            LoadData_B = True
        Else
            mDataTable.Clear()
            LoadData_B = False
        End If
    End Function

End Class
