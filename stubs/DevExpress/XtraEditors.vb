' Stand-in for DevExpress.XtraEditors (DevExpress is not served by any registry here): the editors
' that src/ uses, built on their Windows Forms counterparts, with only the members src/ calls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Class XtraForm
        Inherits Form
    End Class

    Public Class SimpleButton
        Inherits Button
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            ' Shows the plain Windows Forms message box, unlike DevExpress, whose XtraMessageBox
            ' draws its own skinned dialog.
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    ''' <summary>
    ''' A Label that auto-sizes horizontally unless told otherwise. Appearance's font and alignment
    ''' are applied when the control is created, after the designer has set them; a Label wraps by
    ''' itself whenever it does not auto-size.
    ''' </summary>
    Public Class LabelControl
        Inherits Label

        Private mAutoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private mBorderStyle As BorderStyles = BorderStyles.Default

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AutoSize = True
        End Sub

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return mAutoSizeMode
            End Get
            Set(ByVal value As LabelAutoSizeMode)
                mAutoSizeMode = value
                AutoSize = (value = LabelAutoSizeMode.Default Or value = LabelAutoSizeMode.Horizontal)
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                mBorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.Simple, Windows.Forms.BorderStyle.FixedSingle, Windows.Forms.BorderStyle.None)
            End Set
        End Property

        Protected Overrides Sub OnCreateControl()
            If Appearance.Font IsNot Nothing Then Font = Appearance.Font
            TextAlign = If(Appearance.TextOptions.VAlignment = VertAlignment.Top, ContentAlignment.TopLeft, ContentAlignment.MiddleLeft)
            MyBase.OnCreateControl()
        End Sub
    End Class

    ''' <summary>
    ''' A drop-down list bound to Properties.DataSource that shows the DisplayMember column; the
    ''' picked row's ValueMember is its EditValue.
    ''' </summary>
    Public Class LookUpEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As Repository.RepositoryItemLookUpEdit

        Public Sub New()
            Properties = New Repository.RepositoryItemLookUpEdit(Me)
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public Property EditValue As Object
            Get
                Return If(SelectedIndex < 0, Nothing, SelectedValue)
            End Get
            Set(ByVal value As Object)
                If value Is Nothing Then
                    SelectedIndex = -1
                Else
                    SelectedValue = value
                End If
            End Set
        End Property

        Public Function GetColumnValue(ByVal fieldName As String) As Object
            If SelectedIndex < 0 Then Return Nothing
            Return CType(SelectedItem, DataRowView)(fieldName)
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemLookUpEdit
        Implements ISupportInitialize

        Private ReadOnly mEdit As LookUpEdit

        Friend Sub New(ByVal pEdit As LookUpEdit)
            mEdit = pEdit
        End Sub

        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public ReadOnly Property Columns As New List(Of LookUpColumnInfo)
        Public Property DisplayMember As String
        Public Property ValueMember As String
        ''' <summary>
        ''' NullText, ShowHeader and ShowFooter are only stored here; DevExpress shows NullText in
        ''' an empty editor and a header and footer in the drop-down.
        ''' </summary>
        Public Property NullText As String
        Public Property ShowHeader As Boolean
        Public Property ShowFooter As Boolean

        Public Property DropDownRows As Integer
            Get
                Return mEdit.MaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                mEdit.MaxDropDownItems = value
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return mEdit.DataSource
            End Get
            Set(ByVal value As Object)
                ' DisplayMember and ValueMember reach the ComboBox only when DataSource is set, so
                ' setting them afterwards has no effect here, unlike DevExpress.
                mEdit.DisplayMember = DisplayMember
                mEdit.ValueMember = ValueMember
                mEdit.DataSource = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Combo
        Down
    End Enum

    Public Enum BorderStyles
        [Default]
        Simple
    End Enum

    Public Class EditorButton
        Public Sub New(ByVal kind As ButtonPredefines)
        End Sub
    End Class

    Public Class LookUpColumnInfo
        ''' <summary>
        ''' The column arguments are dropped, so the drop-down shows one DisplayMember column,
        ''' unlike DevExpress, which lists each LookUpColumnInfo as a column.
        ''' </summary>
        Public Sub New(ByVal fieldName As String, ByVal caption As String)
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal caption As String, ByVal width As Integer, ByVal formatType As FormatType, ByVal formatString As String, ByVal visible As Boolean, ByVal alignment As HorzAlignment)
        End Sub
    End Class

End Namespace
