' Stand-in for Telerik.Web.UI: RadGrid, a table of template columns with sorting and paging, only what the page calls.
Imports System.Data

Namespace Telerik.Web.UI

    Public Class RadGrid
        Inherits WebControl
        Implements IPostBackEventHandler

        Public Event NeedDataSource As EventHandler
        Public Property DataSource As Object
        Public Property AllowPaging As Boolean
        Public Property AllowSorting As Boolean
        Public Property PageSize As Integer = 10
        ''' <summary>
        ''' PagerStyle, GroupingSettings, ClientSettings and FilterMenu, with the table view's
        ''' DataKeyNames, ClientDataKeyNames and HierarchyLoadMode and a column's UniqueName,
        ''' DataField, DataType and Reorderable, are only stored: nothing in this stub reads them,
        ''' while Telerik's grid acts on them.
        ''' </summary>
        Public ReadOnly Property MasterTableView As New GridTableView()
        Public ReadOnly Property PagerStyle As New GridPagerStyle()
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings()
        Public ReadOnly Property ClientSettings As New GridClientSettings()
        Public ReadOnly Property FilterMenu As New GridFilterMenu()

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim command = eventArgument.Split("$"c)
            If command(0) = "Page" Then
                ViewState("PageIndex") = CInt(command(1))
            ElseIf ViewState("Sort") = command(1) Then
                ViewState("Sort") = command(1) & " DESC"
            Else
                ViewState("Sort") = command(1)
            End If
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            ' This stub raises NeedDataSource on every request, even a postback that neither pages
            ' nor sorts, whereas Telerik raises it only when the grid has to bind.
            RaiseEvent NeedDataSource(Me, e)
            Dim view As New DataView(DataSource, "", ViewState("Sort"), DataViewRowState.CurrentRows)
            Dim columns = MasterTableView.Columns
            Dim pageCount = If(AllowPaging, Math.Max(1, CInt(Math.Ceiling(view.Count / PageSize))), 1)
            Dim pageIndex = Math.Min(If(ViewState("PageIndex"), 0), pageCount - 1)
            Dim table As New Table() With {.EnableViewState = False, .Width = Unit.Percentage(100)}
            Controls.Add(table)

            Dim header As New TableHeaderRow()
            table.Rows.Add(header)
            For Each column In columns
                Dim cell As New TableHeaderCell() With {.ToolTip = column.HeaderTooltip}
                cell.ApplyStyle(column.HeaderStyle)
                header.Cells.Add(cell)
                If AllowSorting AndAlso column.SortExpression <> "" Then
                    cell.Controls.Add(PostBackLink(column.HeaderText, "Sort$" & column.SortExpression))
                Else
                    cell.Text = column.HeaderText
                End If
            Next

            Dim first = If(AllowPaging, pageIndex * PageSize, 0)
            Dim last = If(AllowPaging, Math.Min(first + PageSize, view.Count), view.Count) - 1
            For index = first To last
                Dim item As New GridDataItem() With {.DataItem = view(index)}
                table.Rows.Add(item)
                For Each column In columns
                    Dim cell As New TableCell()
                    cell.ApplyStyle(column.ItemStyle)
                    item.Cells.Add(cell)
                    column.ItemTemplate.InstantiateIn(cell)
                Next
                item.DataBind()
            Next

            If view.Count = 0 Then WideCell(table).Text = "No records to display."
            If pageCount > 1 Then
                Dim pager = WideCell(table)
                For index = 0 To pageCount - 1
                    If index = pageIndex Then
                        pager.Controls.Add(New Label() With {.Text = CStr(index + 1)})
                    Else
                        pager.Controls.Add(PostBackLink(CStr(index + 1), "Page$" & index))
                    End If
                    pager.Controls.Add(New LiteralControl(" "))
                Next
            End If
            MyBase.OnPreRender(e)
        End Sub

        Private Function PostBackLink(text As String, argument As String) As HyperLink
            Return New HyperLink() With {.Text = text, .NavigateUrl = Page.ClientScript.GetPostBackClientHyperlink(Me, argument)}
        End Function

        Private Function WideCell(table As Table) As TableCell
            Dim row As New TableRow()
            table.Rows.Add(row)
            Dim cell As New TableCell() With {.ColumnSpan = MasterTableView.Columns.Count}
            row.Cells.Add(cell)
            Return cell
        End Function

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            RenderChildren(writer)
        End Sub
    End Class

    Public Class GridDataItem
        Inherits TableRow
        Implements INamingContainer
        Public Property DataItem As Object
    End Class

    Public Class GridTableView
        Public Property DataKeyNames As String
        Public Property ClientDataKeyNames As String
        Public Property HierarchyLoadMode As String
        Public ReadOnly Property Columns As New List(Of GridTemplateColumn)()
    End Class

    Public Class GridTemplateColumn
        Public Property UniqueName As String
        Public Property DataField As String
        Public Property SortExpression As String
        Public Property HeaderText As String
        Public Property HeaderTooltip As String
        Public Property DataType As String
        Public Property Reorderable As Boolean
        Public ReadOnly Property HeaderStyle As New TableItemStyle()
        Public ReadOnly Property ItemStyle As New TableItemStyle()
        <TemplateContainer(GetType(GridDataItem))>
        Public Property ItemTemplate As ITemplate
    End Class

    Public Class GridPagerStyle
        Public Property Mode As String
    End Class

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean
    End Class

    Public Class GridClientSettings
        Public Property AllowColumnsReorder As Boolean
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting()
        Public ReadOnly Property Resizing As New GridResizing()
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New GridAnimation()
    End Class

    Public Class GridAnimation
        Public Property [Type] As String
        Public Property Duration As Integer
    End Class

End Namespace
