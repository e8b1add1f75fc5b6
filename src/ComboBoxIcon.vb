Public Class ComboIcon
    'Classe ComboIcon derivada do controle ComboBox com suporte a ImageList e ícones
    Inherits ComboBox
    Private ListaImg1 As New ImageList

    Public Shadows Property ImageList() As ImageList
        Get
            Return ListaImg1
        End Get
        Set(ByVal value As ImageList)
            ListaImg1 = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        MyBase.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

    'Sobrescreve o evento OnDrawItem
    Protected Overloads Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        'Desenha o estado padrão do item
        e.DrawBackground()
        e.DrawFocusRectangle()

        'Carrega o item da caixa de seleção
        Dim ItemCmbx As New ComboBoxIconItem
        'Calcula o tamanho do icone
        Dim ImageSize As New Size
        ImageSize = ListaImg1.ImageSize
        'Tamanho do item da caixa
        Dim rectangle As New Rectangle
        rectangle = e.Bounds

        Try
            'Adquire o item
            ItemCmbx = DirectCast(MyBase.Items(e.Index), ComboBoxIconItem)
            'Verifica se possui ícone e texto e desenha seu conteúdo
            If ItemCmbx.ImageIndex <> -1 Then
                'Desenha o ícone
                ImageList.Draw(e.Graphics, rectangle.Left, rectangle.Top, ItemCmbx.ImageIndex)
                'Desenha o texto
                e.Graphics.DrawString(ItemCmbx.Text, e.Font, New SolidBrush(e.ForeColor), rectangle.Left + ImageSize.Width, rectangle.Top)
            Else
                'Desenha somente o Texto
                e.Graphics.DrawString(ItemCmbx.Text, e.Font, New SolidBrush(e.ForeColor), rectangle.Left, rectangle.Top)
            End If
        Catch ex As Exception
            'Se não houver o item desenha somente o texto
            If e.Index <> -1 Then
                e.Graphics.DrawString(MyBase.Items(e.Index).ToString, e.Font, New SolidBrush(e.ForeColor), rectangle.Left, rectangle.Top)
            Else
                e.Graphics.DrawString(Text, e.Font, New SolidBrush(e.ForeColor), rectangle.Left, rectangle.Top)
            End If
        End Try

        'Chama o evento OnDrawItem
        MyBase.OnDrawItem(e)
    End Sub
End Class


Class ComboBoxIconItem
    'Este objeto é usado para inserir itens de texto e imagem 
    'no controle ComboIcon 
    Private _text As String = "" 'Texto 
    Private _tag As String 'Tag
    Private _imageIndex As Int32 = -1 'Indice do icone

    Public Property Tag() As String
        Get
            Return _tag
        End Get
        Set(ByVal Value As String)
            _tag = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    Public Property ImageIndex() As Int32
        Get
            Return _imageIndex
        End Get
        Set(ByVal Value As Int32)
            _imageIndex = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal text As String)
        _text = text
    End Sub

    Public Sub New(ByVal text As String, ByVal imageIndex As Int32)
        _text = text
        _imageIndex = imageIndex
    End Sub

    Public Sub New(ByVal text As String, ByVal ImageIndex As Int32, ByVal Tag As String)
        _text = text
        _imageIndex = ImageIndex
        _tag = Tag
    End Sub

    Public Overrides Function ToString() As String
        Return _text
    End Function

End Class
