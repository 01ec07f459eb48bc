' Stand-in for ComponentOne's C1.C1Report: a plain report of sections and fields, printed by a PrintDocument.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.C1Report

    Public Enum OrientationEnum
        [Default] = 0
        Portrait = 1
    End Enum

    Public Enum SectionTypeEnum
        Detail = 0
        Header = 1
        PageHeader = 3
        PageFooter = 4
    End Enum

    Public Enum BorderStyleEnum
        Transparent = 0
        Solid = 1
    End Enum

    Public Enum FieldAlignEnum
        LeftTop = 0
        JustMiddle = 10
    End Enum

    ''' <summary>Page layout; margins in twips (1/1440 inch).</summary>
    Public Class Layout
        ''' <summary>
        ''' Orientation is stored only: queryPageSettings sets every page to portrait whatever this
        ''' holds, whereas C1Report prints landscape pages when asked.
        ''' </summary>
        Public Property Orientation As OrientationEnum
        Public Property PaperSize As PaperKind = PaperKind.A4
        Public Property MarginTop As Double = 1440
        Public Property MarginBottom As Double = 1440
        Public Property MarginLeft As Double = 1440
    End Class

    ''' <summary>The font of a field, changed member by member.</summary>
    Public Class FontHolder
        Public Property Name As String = "Arial"
        Public Property Size As Single = 9
        Public Property Bold As Boolean

        ''' <summary>Sized in world units, which are points on the page (Mono draws a font sized in
        ''' points 96/72 too large on a printer page).</summary>
        Friend Function ToFont() As Font
            Return New Font(Name, Size, If(Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.World)
        End Function
    End Class

    ''' <summary>A box of a section; position and size in twips. A calculated field's text is an
    ''' expression: a column of the record, Page or Now.</summary>
    Public Class Field
        Public Property Name As String
        Public Property Text As String
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Picture As Object
        Public ReadOnly Property Font As New FontHolder
        Public Property BorderStyle As BorderStyleEnum
        Public Property BorderColor As Color = Color.Black
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property MarginLeft As Double
        Public Property Align As FieldAlignEnum
        Public Property Calculated As Boolean
    End Class

    Public Class FieldCollection
        Inherits List(Of Field)

        Public Overloads Function Add(name As String, text As String, left As Double, top As Double, width As Double, height As Double) As Field
            Dim f As New Field With {.Name = name, .Text = text, .Left = left, .Top = top, .Width = width, .Height = height}
            Add(f)
            Return f
        End Function
    End Class

    Public Class Section
        Private mHeight As Double = -1

        Public Property Visible As Boolean
        Public ReadOnly Property Fields As New FieldCollection

        ''' <summary>Height in twips; until set, the bottom of the lowest field.</summary>
        Public Property Height As Double
            Get
                If mHeight >= 0 Then Return mHeight
                Dim h As Double = 0
                For Each f As Field In Fields
                    h = Math.Max(h, f.Top + f.Height)
                Next
                Return h
            End Get
            Set(value As Double)
                mHeight = value
            End Set
        End Property
    End Class

    Public Class SectionCollection
        Private ReadOnly mSections As New Dictionary(Of SectionTypeEnum, Section)

        Default Public ReadOnly Property Item(type As SectionTypeEnum) As Section
            Get
                Dim s As Section = Nothing
                If Not mSections.TryGetValue(type, s) Then
                    s = New Section
                    mSections(type) = s
                End If
                Return s
            End Get
        End Property
    End Class

    Public Class DataSource
        ''' <summary>The records: a DataTable, a DataView or a list of objects.</summary>
        Public Property Recordset As Object
    End Class

    ''' <summary>
    ''' Report of a header, page header, detail (one per record) and page footer, in portrait. Document
    ''' prints it on A4/Letter pages of the layout, flowing the detail over as many pages as needed.
    ''' </summary>
    Public Class C1Report
        Inherits Component

        Private mSections As New SectionCollection
        Private mDocument As PrintDocument
        Private mRecords As List(Of Object)
        Private mProps As PropertyDescriptorCollection
        Private mNextRecord As Integer
        Private mPage As Integer

        Public ReadOnly Property Layout As New Layout
        Public ReadOnly Property DataSource As New DataSource
        Public Property ReportName As String = String.Empty

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return mSections
            End Get
        End Property

        ''' <summary>Removes every section and field.</summary>
        Public Sub Clear()
            mSections = New SectionCollection
        End Sub

        Public ReadOnly Property Document As PrintDocument
            Get
                If mDocument Is Nothing Then
                    mDocument = New PrintDocument
                    AddHandler mDocument.BeginPrint, AddressOf beginPrint
                    AddHandler mDocument.QueryPageSettings, AddressOf queryPageSettings
                    AddHandler mDocument.PrintPage, AddressOf printPage
                End If
                Return mDocument
            End Get
        End Property

        Private Sub beginPrint(sender As Object, e As PrintEventArgs)
            mDocument.DocumentName = ReportName
            mRecords = New List(Of Object)
            Dim list As IList = Nothing
            If DataSource.Recordset IsNot Nothing Then list = ListBindingHelper.GetList(DataSource.Recordset)
            If list IsNot Nothing Then
                For Each o As Object In list
                    mRecords.Add(o)
                Next
                mProps = ListBindingHelper.GetListItemProperties(list)
            Else
                mProps = Nothing
            End If
            mNextRecord = 0
            mPage = 0
        End Sub

        Private Sub queryPageSettings(sender As Object, e As QueryPageSettingsEventArgs)
            e.PageSettings.Landscape = False
            For Each ps As PaperSize In e.PageSettings.PrinterSettings.PaperSizes
                If ps.Kind = Layout.PaperSize Then
                    e.PageSettings.PaperSize = ps
                    Exit For
                End If
            Next
        End Sub

        ' Twips to points, the unit the page is drawn in (Mono places text drawn in hundredths
        ' of an inch at 100/72 of its position on a printer page).
        Private Shared Function T(twips As Double) As Single
            Return CSng(twips / 20)
        End Function

        Private Sub printPage(sender As Object, e As PrintPageEventArgs)
            mPage += 1
            Dim g As Graphics = e.Graphics
            g.PageUnit = GraphicsUnit.Point
            Dim left As Single = e.PageBounds.Left * 0.72F + T(Layout.MarginLeft)
            Dim top As Single = e.PageBounds.Top * 0.72F + T(Layout.MarginTop)
            Dim bottom As Single = e.PageBounds.Bottom * 0.72F - T(Layout.MarginBottom)
            Dim y As Single = top

            If mPage = 1 Then y = printSection(g, SectionTypeEnum.Header, Nothing, left, y)
            y = printSection(g, SectionTypeEnum.PageHeader, Nothing, left, y)

            Dim pageFooter As Section = mSections(SectionTypeEnum.PageFooter)
            Dim footerTop As Single = bottom - If(pageFooter.Visible, T(pageFooter.Height), 0)
            Dim detail As Section = mSections(SectionTypeEnum.Detail)
            Dim detailHeight As Single = T(detail.Height)
            If detail.Visible Then
                Do While mNextRecord < mRecords.Count
                    ' At least one record per page, so a tall detail still moves on.
                    If y + detailHeight > footerTop AndAlso y > top Then Exit Do
                    y = printSection(g, SectionTypeEnum.Detail, mRecords(mNextRecord), left, y)
                    mNextRecord += 1
                Loop
            Else
                mNextRecord = mRecords.Count
            End If

            printSection(g, SectionTypeEnum.PageFooter, Nothing, left, footerTop)
            e.HasMorePages = mNextRecord < mRecords.Count
        End Sub

        ''' <summary>Draws a visible section at y and returns the y below it.</summary>
        Private Function printSection(g As Graphics, type As SectionTypeEnum, record As Object, left As Single, y As Single) As Single
            Dim s As Section = mSections(type)
            If Not s.Visible Then Return y
            For Each f As Field In s.Fields
                Dim r As New RectangleF(left + T(f.Left), y + T(f.Top), T(f.Width), T(f.Height))
                If f.BackColor.A > 0 Then
                    Using b As New SolidBrush(f.BackColor)
                        g.FillRectangle(b, r)
                    End Using
                End If
                Dim img As Image = TryCast(f.Picture, Image)
                If img IsNot Nothing Then g.DrawImage(img, r)
                Dim text As String = If(f.Calculated, evaluate(f.Text, record), f.Text)
                If Not String.IsNullOrEmpty(text) Then
                    Dim tr As New RectangleF(r.X + T(f.MarginLeft), r.Y, Math.Max(0, r.Width - T(f.MarginLeft)), r.Height)
                    Using fnt As Font = f.Font.ToFont(), b As New SolidBrush(f.ForeColor), sf As StringFormat = alignment(f.Align)
                        g.DrawString(text, fnt, b, tr, sf)
                    End Using
                End If
                If f.BorderStyle <> BorderStyleEnum.Transparent Then
                    Using p As New Pen(f.BorderColor)
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    End Using
                End If
            Next
            Return y + T(s.Height)
        End Function

        ''' <summary>A field expression: Page, Now, or a column of the record.</summary>
        Private Function evaluate(expr As String, record As Object) As String
            If String.IsNullOrEmpty(expr) Then Return String.Empty
            If expr.Equals("Page", StringComparison.OrdinalIgnoreCase) Then Return mPage.ToString
            If expr.Equals("Now", StringComparison.OrdinalIgnoreCase) Then Return Date.Now.ToString
            If record IsNot Nothing AndAlso mProps IsNot Nothing Then
                Dim pd As PropertyDescriptor = mProps.Find(expr.Trim("["c, "]"c), True)
                If pd IsNot Nothing Then
                    Dim v As Object = pd.GetValue(record)
                    Return If(v Is Nothing OrElse TypeOf v Is DBNull, String.Empty, v.ToString)
                End If
            End If
            Return expr
        End Function

        ''' <summary>
        ''' Only the vertical part of the alignment is applied. JustMiddle centres the text
        ''' vertically but does not justify it across the width, as C1Report does, and every other
        ''' value draws from the top left.
        ''' </summary>
        Private Shared Function alignment(a As FieldAlignEnum) As StringFormat
            Return New StringFormat With {.LineAlignment = If(a = FieldAlignEnum.JustMiddle, StringAlignment.Center, StringAlignment.Near)}
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mDocument IsNot Nothing Then
                mDocument.Dispose()
                mDocument = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
