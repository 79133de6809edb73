Imports System.Windows.Forms
Imports System.Text

''' <summary>
''' Keeps one ListView's column order and widths in My.Settings under "&lt;viewName&gt;_ColOrder"
''' and "&lt;viewName&gt;_ColWidths". Each value is a comma-separated list indexed by column Index.
''' Example: columns 0,1,2 with DisplayIndex 2,0,1 and widths 80,120,60 are stored as "2,0,1" and
''' "80,120,60". Both keys must exist as settings. An undefined key throws, the exception is caught,
''' and the layout stays unchanged.
''' </summary>
Public Class ListviewLayoutHelper
    Private Const ColOrderSettingKeySuffix As String = "_ColOrder"
    Private Const ColWidthsSettingKeySuffix As String = "_ColWidths"

    Private m_ViewName As String
    Public Property ViewName() As String
        Get
            Return m_ViewName
        End Get
        Set(ByVal value As String)
            m_ViewName = value
        End Set
    End Property

    Private m_Control As ListView
    Public Property Control() As ListView
        Get
            Return m_Control
        End Get
        Set(ByVal value As ListView)
            m_Control = value
        End Set
    End Property

    Private m_IsLayoutChanged As Boolean
    Public ReadOnly Property IsLayoutChanged() As Boolean
        Get
            Return m_IsLayoutChanged
        End Get
    End Property

    ' The width each column had when a helper first met it, before a saved layout was applied: its
    ' default. Kept by column, as a helper is made again on a list left as it was (a dialog opened
    ' from one of its rows).
    Private Shared s_DefaultWidths As New System.Runtime.CompilerServices.ConditionalWeakTable(Of ColumnHeader, Object)

    Private m_IsLoadedCustomLayout As Boolean
    Public Property IsLoadedCustomLayout() As Boolean
        Get
            Return m_IsLoadedCustomLayout
        End Get
        Set(ByVal value As Boolean)
            m_IsLoadedCustomLayout = value
        End Set
    End Property

    ''' <summary>
    ''' The widths the list was built with are kept first as its default layout. The saved layout is
    ''' applied before the handlers are attached. Restoring it therefore does not set the changed
    ''' flag, and SaveLayout writes nothing until the user resizes or reorders a column.
    ''' </summary>
    Public Sub New(ByVal viewName As String, ByRef control As ListView)
        m_ViewName = viewName
        m_Control = control
        m_IsLayoutChanged = False
        For Each col As ColumnHeader In control.Columns
            s_DefaultWidths.GetValue(col, Function(c) c.Width)
        Next
        LoadLayout()
        AddHandler control.ColumnWidthChanged, AddressOf control_ColumnWidthChanged
        AddHandler control.ColumnReordered, AddressOf control_ColumnReordered
    End Sub

    Private Sub control_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs)
        SetLayoutChanged(m_ViewName, m_Control)
    End Sub

    Private Sub control_ColumnReordered(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnReorderedEventArgs)
        SetLayoutChanged(m_ViewName, m_Control)
    End Sub

    Public Sub RestoreLayout()
        RestoreLayout(ViewName, Control)
    End Sub
    ''' <summary>
    ''' Empties both stored strings, shows the default layout and clears the changed flag. Save is
    ''' followed by Reload so that the in-memory values match what was written.
    ''' </summary>
    Public Sub RestoreLayout(ByVal viewName As String, ByRef listViewControl As ListView)
        m_IsLoadedCustomLayout = False
        Dim colOrderKey As String = viewName & ColOrderSettingKeySuffix
        Dim colWidthKey As String = viewName & ColWidthsSettingKeySuffix
        Try
            My.Settings(colOrderKey) = Nothing
            My.Settings(colWidthKey) = Nothing
            My.Settings.Save()
            My.Settings.Reload()

            ReloadDefaultLayout(viewName, listViewControl)
            ResetLayoutChanged(viewName, listViewControl)
            listViewControl.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ReloadDefaultLayout()
        ReloadDefaultLayout(ViewName, Control)
    End Sub
    Public Sub ReloadDefaultLayout(ByVal viewName As String, ByRef listViewControl As ListView)
        m_IsLoadedCustomLayout = False
        ' Columns in the order they were created, with the widths the list was built with.
        Dim col As ColumnHeader
        For Each col In listViewControl.Columns
            col.DisplayIndex = col.Index
            col.Width = s_DefaultWidths.GetValue(col, Function(c) c.Width)
        Next
    End Sub

    Public Sub SaveLayout()
        SaveLayout(m_ViewName, m_Control)
    End Sub
    ''' <summary>
    ''' Writes only when a column was resized or reordered after the last load or save. Otherwise
    ''' the stored layout is left as it is. The flag is reset only after a successful save.
    ''' </summary>
    Public Sub SaveLayout(ByVal viewName As String, ByRef listViewControl As ListView)
        Dim colOrderKey As String = viewName & ColOrderSettingKeySuffix
        Dim colWidthKey As String = viewName & ColWidthsSettingKeySuffix
        Dim listColOrder As New StringBuilder
        Dim listColWidth As New StringBuilder
        Try
            If (m_IsLayoutChanged) Then
                Dim col As ColumnHeader
                For Each col In listViewControl.Columns
                    listColOrder.AppendFormat("{0},", col.DisplayIndex)
                    listColWidth.AppendFormat("{0},", col.Width)
                Next
                ' TrimEnd drops the trailing comma left by the loop, so each list holds exactly
                ' one entry per column.
                My.Settings(colOrderKey) = listColOrder.ToString.TrimEnd(",")
                My.Settings(colWidthKey) = listColWidth.ToString.TrimEnd(",")
                My.Settings.Save()
                My.Settings.Reload()
                ResetLayoutChanged(viewName, listViewControl)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadLayout()
        LoadLayout(ViewName, Control)
    End Sub
    ''' <summary>
    ''' Entries are read by column Index, so each stored list needs at least as many items as there
    ''' are columns. A shorter list or a non-numeric item throws and is caught. Columns already
    ''' processed keep their new values.
    ''' </summary>
    Public Sub LoadLayout(ByVal viewName As String, ByVal listViewControl As ListView)
        Dim idxs() As String

        Dim colOrderKey As String = viewName & ColOrderSettingKeySuffix
        Dim colWidthKey As String = viewName & ColWidthsSettingKeySuffix
        Dim widths() As String
        Try
            ' An empty order string means no custom layout. IsLoadedCustomLayout is set before any
            ' column is applied, so it remains True even if applying fails.
            If Not String.IsNullOrEmpty(My.Settings(colOrderKey).ToString) Then
                m_IsLoadedCustomLayout = True
                idxs = My.Settings(colOrderKey).ToString.Split(",")
                widths = My.Settings(colWidthKey).ToString.Split(",")
                Dim col As ColumnHeader
                For Each col In listViewControl.Columns
                    col.DisplayIndex = Integer.Parse(idxs(col.Index))
                    col.Width = Integer.Parse(widths(col.Index))
                Next
                listViewControl.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetLayoutChanged(ByVal viewName As String, ByVal listViewControl As ListView)
        m_IsLayoutChanged = True
    End Sub

    Private Sub ResetLayoutChanged(ByVal viewName As String, ByVal listViewControl As ListView)
        m_IsLayoutChanged = False
    End Sub
End Class
