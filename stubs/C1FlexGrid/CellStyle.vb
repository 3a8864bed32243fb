' Stand-in for the C1FlexGrid grid control (not the vendor's code): cell styles. A style holds only the
' settings made on it; a cell is drawn with the grid's Normal (or Fixed) style, then the column's, the
' row's and the cell's own style laid over it, each setting that is made winning over the ones below.
Namespace C1.Win.C1FlexGrid

    Public Class CellStyle
        Friend Owner As C1FlexGrid
        Private ReadOnly mstrName As String
        Private mBackColor As Color = Color.Empty
        Private mForeColor As Color = Color.Empty
        Private mFont As Font
        Private mDataType As Type
        Private mstrFormat As String
        Private mstrComboList As String
        Friend TextAlignSet As TextAlignEnum?
        Friend ImageAlignSet As ImageAlignEnum?
        Private ReadOnly mBorder As CellBorder

        Friend Sub New(ByVal owner As C1FlexGrid, ByVal name As String)
            Me.Owner = owner
            mstrName = name
            mBorder = New CellBorder(Me)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mstrName
            End Get
        End Property

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mForeColor
            End Get
            Set(ByVal value As Color)
                mForeColor = value
                Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mFont
            End Get
            Set(ByVal value As Font)
                mFont = value
                Changed()
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return mDataType
            End Get
            Set(ByVal value As Type)
                mDataType = value
                Changed()
            End Set
        End Property

        Public Property Format As String
            Get
                Return mstrFormat
            End Get
            Set(ByVal value As String)
                mstrFormat = value
                Changed()
            End Set
        End Property

        Public Property ComboList As String
            Get
                Return mstrComboList
            End Get
            Set(ByVal value As String)
                mstrComboList = value
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return If(TextAlignSet, TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                TextAlignSet = value
                Changed()
            End Set
        End Property

        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(ImageAlignSet, ImageAlignEnum.LeftCenter)
            End Get
            Set(ByVal value As ImageAlignEnum)
                ImageAlignSet = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Border As CellBorder
            Get
                Return mBorder
            End Get
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.RedrawLater()
        End Sub

        Public Overrides Function ToString() As String
            Return mstrName
        End Function
    End Class

    Public Class CellBorder
        Private ReadOnly mStyle As CellStyle
        Friend StyleSet As BorderStyleEnum?
        Friend ColorSet As Color = Color.Empty
        Friend DirectionSet As BorderDirEnum?

        Friend Sub New(ByVal style As CellStyle)
            mStyle = style
        End Sub

        Public Property Style As BorderStyleEnum
            Get
                Return If(StyleSet, BorderStyleEnum.Flat)
            End Get
            Set(ByVal value As BorderStyleEnum)
                StyleSet = value
                mStyle.Changed()
            End Set
        End Property

        Public Property Color As Color
            Get
                Return ColorSet
            End Get
            Set(ByVal value As Color)
                ColorSet = value
                mStyle.Changed()
            End Set
        End Property

        Public Property Direction As BorderDirEnum
            Get
                Return If(DirectionSet, BorderDirEnum.Both)
            End Get
            Set(ByVal value As BorderDirEnum)
                DirectionSet = value
                mStyle.Changed()
            End Set
        End Property
    End Class

    ' The grid's named styles: Normal, Fixed, Focus (the cursor cell), Editor and Highlight (the
    ' selection) always exist; Add makes more.
    Public Class CellStyleCollection
        Private ReadOnly mOwner As C1FlexGrid
        Private ReadOnly mStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal owner As C1FlexGrid)
            mOwner = owner
            ' This stub creates only these five built-in styles. C1FlexGrid also predefines
            ' further styles, such as Alternate, Frozen and EmptyArea.
            For Each strName As String In New String() {"Normal", "Fixed", "Highlight", "Focus", "Editor"}
                Add(strName)
            Next
        End Sub

        Public ReadOnly Property Normal As CellStyle
            Get
                Return mStyles("Normal")
            End Get
        End Property

        Public ReadOnly Property Fixed As CellStyle
            Get
                Return mStyles("Fixed")
            End Get
        End Property

        Public ReadOnly Property Highlight As CellStyle
            Get
                Return mStyles("Highlight")
            End Get
        End Property

        Public ReadOnly Property Focus As CellStyle
            Get
                Return mStyles("Focus")
            End Get
        End Property

        Public ReadOnly Property Editor As CellStyle
            Get
                Return mStyles("Editor")
            End Get
        End Property

        ' A name already there gives back that style, so code that adds its styles again on every
        ' load keeps working.
        Public Function Add(ByVal name As String) As CellStyle
            Dim style As CellStyle = Nothing
            If Not mStyles.TryGetValue(name, style) Then
                style = New CellStyle(mOwner, name)
                mStyles.Add(name, style)
            End If
            Return style
        End Function

        Public Function Contains(ByVal name As String) As Boolean
            Return mStyles.ContainsKey(name)
        End Function

        ' Nothing when no style has that name.
        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim style As CellStyle = Nothing
                mStyles.TryGetValue(name, style)
                Return style
            End Get
        End Property
    End Class

End Namespace
