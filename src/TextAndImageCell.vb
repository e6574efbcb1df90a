''' <summary>
''' Shows an image at the right edge of DataGridView text cells. The column uses TextAndImageCell as
''' its cell template and, when given an image, sets its default style's right padding to the image
''' width so the text stops short of the image. A cell shows its own image, or else its column's;
''' setting a cell's image pads only that cell, and any exception is shown in a message box. Paint
''' draws the text first, then the image in a clipped graphics container: for a cell at x 100, width
''' 80, with an image 16 wide, the image starts at x 163, one pixel in at top and bottom.
''' </summary>
Public Class DataGridViewTextnImageColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()
        Me.CellTemplate = New TextAndImageCell()
    End Sub

    Public Overrides Function Clone() As Object
        Dim dataGridViewCol As DataGridViewTextnImageColumn = TryCast(MyBase.Clone(), DataGridViewTextnImageColumn)
        dataGridViewCol.imageValue = imageValue
        dataGridViewCol.ImageSize = m_imageSize
        Return dataGridViewCol
    End Function

    Public Property Image() As Image
        Get
            Return imageValue
        End Get
        Set(value As System.Drawing.Image)
            imageValue = value
            m_imageSize = value.Size
            If Me.InheritedStyle IsNot Nothing Then
                Dim inheritedPadding = Me.InheritedStyle.Padding
                Me.DefaultCellStyle.Padding = New Padding(inheritedPadding.Left, inheritedPadding.Top, m_imageSize.Width, inheritedPadding.Bottom)
            End If
        End Set
    End Property

    Private ReadOnly Property TextAndImageCellTemplate() As TextAndImageCell
        Get
            Return TryCast(Me.CellTemplate, TextAndImageCell)
        End Get
    End Property

    Friend Property ImageSize() As Size
        Get
            Return m_imageSize
        End Get
        Set(value As System.Drawing.Size)
            m_imageSize = value
        End Set
    End Property

    Dim m_imageSize As Size

    Dim imageValue As Image
End Class

Public Class TextAndImageCell
    Inherits DataGridViewTextBoxCell

    Public Overrides Function Clone() As Object
        Dim dataGridViewCell As TextAndImageCell = TryCast(MyBase.Clone(), TextAndImageCell)
        dataGridViewCell.imageValue = Me.imageValue
        dataGridViewCell.imageSize = Me.imageSize
        Return dataGridViewCell
    End Function

    Public Property Image() As Image
        Get
            If Me.OwningColumn Is Nothing OrElse Me.OwningTextAndImageColumn Is Nothing Then
                Return imageValue
            End If

            If imageValue IsNot Nothing Then
                Return imageValue
            Else
                Return OwningTextAndImageColumn.Image

            End If
        End Get
        Set(value As System.Drawing.Image)
            Try
                imageValue = value
                imageSize = value.Size
                Dim currentCellPadding = Me.InheritedStyle.Padding
                Me.Style.Padding = New Padding(currentCellPadding.Left, currentCellPadding.Top, imageSize.Width, currentCellPadding.Bottom)
            Catch ex As Exception

                MessageBox.Show(ex.Message)

            End Try
        End Set
    End Property

    Protected Overrides Sub Paint(graphics As System.Drawing.Graphics, clipBounds As System.Drawing.Rectangle, cellBounds As System.Drawing.Rectangle, rowIndex As Integer, cellState As System.Windows.Forms.DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As System.Windows.Forms.DataGridViewCellStyle, advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, paintParts As System.Windows.Forms.DataGridViewPaintParts)

        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)


        If Me.Image IsNot Nothing Then
            Dim container As System.Drawing.Drawing2D.GraphicsContainer = graphics.BeginContainer()

            graphics.SetClip(cellBounds)

            Dim imageRectangle = New Rectangle()

            imageRectangle.Location = New Point(cellBounds.Location.X + cellBounds.Width - Me.Image.Width - 1, cellBounds.Location.Y + 1)
            imageRectangle.Size = New Size(Me.Image.Width, cellBounds.Height - 2)

            graphics.DrawImage(Me.Image, imageRectangle)

            graphics.EndContainer(container)
        End If
    End Sub

    Private ReadOnly Property OwningTextAndImageColumn() As DataGridViewTextnImageColumn
        Get
            Return TryCast(Me.OwningColumn, DataGridViewTextnImageColumn)
        End Get
    End Property

    Dim imageValue As Image

    Dim imageSize As Size
End Class
