' Stand-in for DevExpress (DevExpress.XtraEditors CheckEdit, LabelControl, SimpleButton, PanelControl, GroupControl,
' SidePanel, SplitContainerControl, ProgressBarControl, XtraScrollableControl and the remaining repository items):
' plain Windows Forms controls underneath.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>A check box; EditValue is the Boolean state (Nothing when indeterminate).</summary>
    Partial Public Class CheckEdit
        Inherits BaseEdit

        Private ReadOnly _box As CheckBox
        Private _syncing As Boolean

        Public Event CheckedChanged As EventHandler
        Public Event CheckStateChanged As EventHandler

        Public Sub New()
            _box = New CheckBox() With {.Dock = DockStyle.Fill, .AutoEllipsis = True}
            Controls.Add(_box)
            HookInner(_box)
            AddHandler _box.CheckStateChanged, AddressOf Box_CheckStateChanged
            SetEditValueCore(False, False)
            ApplySettings()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            ApplySettings()
            MyBase.OnPropertiesChanged()
        End Sub

        Private Sub ApplySettings()
            If _box Is Nothing Then Return
            Dim p = TryCast(MyBase.Properties, RepositoryItemCheckEdit)
            If p Is Nothing Then Return
            _box.Text = p.Caption
            _box.AutoCheck = Not p.ReadOnly
            p.Appearance.ApplyTo(_box)
        End Sub

        Private Sub Box_CheckStateChanged(sender As Object, e As EventArgs)
            If _syncing Then Return
            EditValue = StateToValue(_box.CheckState)
        End Sub

        Private Function StateToValue(state As CheckState) As Object
            Select Case state
                Case CheckState.Checked : Return If(Properties.ValueChecked, True)
                Case CheckState.Unchecked : Return If(Properties.ValueUnchecked, False)
                Case Else : Return Properties.ValueGrayed
            End Select
        End Function

        Private Function ValueToState(v As Object) As CheckState
            If v Is Nothing OrElse v Is DBNull.Value Then Return If(Properties.AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked)
            If Properties.ValueChecked IsNot Nothing AndAlso LookUpData.KeysEqual(v, Properties.ValueChecked) Then Return CheckState.Checked
            If Properties.ValueUnchecked IsNot Nothing AndAlso LookUpData.KeysEqual(v, Properties.ValueUnchecked) Then Return CheckState.Unchecked
            Try
                Return If(Convert.ToBoolean(v), CheckState.Checked, CheckState.Unchecked)
            Catch
                Dim s = Convert.ToString(v).Trim()
                Return If(s = "1" OrElse s.Equals("Y", StringComparison.OrdinalIgnoreCase), CheckState.Checked, CheckState.Unchecked)
            End Try
        End Function

        Protected Overrides Sub UpdateDisplay()
            If _box Is Nothing Then Return
            Dim st = ValueToState(EditValue)
            If _box.CheckState <> st Then
                _syncing = True
                Try
                    _box.CheckState = st
                Finally
                    _syncing = False
                End Try
            End If
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            RaiseEvent CheckStateChanged(Me, EventArgs.Empty)
            Properties.RaiseCheckedChanged(Me, EventArgs.Empty)
        End Sub

        Public Property Checked As Boolean
            Get
                Return ValueToState(EditValue) = CheckState.Checked
            End Get
            Set(value As Boolean)
                EditValue = StateToValue(If(value, CheckState.Checked, CheckState.Unchecked))
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return ValueToState(EditValue)
            End Get
            Set(value As CheckState)
                EditValue = StateToValue(value)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayText As String
            Get
                Return Properties.Caption
            End Get
        End Property

        Public Overrides Property AutoSize As Boolean

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            _box.Font = Font
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            _box.ForeColor = ForeColor
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            _box.BackColor = BackColor
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            _box.Focus()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(75, 19)
            End Get
        End Property

        ''' <summary>Toggles as a click would.</summary>
        Public Sub Toggle()
            If Properties.ReadOnly Then Return
            Checked = Not Checked
        End Sub
    End Class

    ''' <summary>A text label; Appearance sets font, colours and alignment.</summary>
    Partial Public Class LabelControl
        Inherits Label

        Private _autoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private _borderStyle As BorderStyles = BorderStyles.Default

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property StyleController As Object
        ''' <summary>
        ''' AllowHtmlString is only stored and has no effect on drawing in this stub, whereas in
        ''' DevExpress setting it makes the label format its text with HTML-like tags.
        ''' </summary>
        Public Property AllowHtmlString As Boolean
        Public Property LineVisible As Boolean
        Public Property ShowLineShadow As Boolean
        Public Property ImageOptions As New LabelImageOptions()
        Public Property ImageAlignToText As Object
        Public Property AllowHtmlTextInToolTip As DefaultBoolean
        ''' <summary>
        ''' ToolTip is kept here but never shown, unlike DevExpress, where a label pops up this text
        ''' when the pointer hovers over it.
        ''' </summary>
        Public Property ToolTip As String = ""

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(s, e) SyncAppearance()
        End Sub

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                AutoSize = value = LabelAutoSizeMode.Default OrElse value = LabelAutoSizeMode.Horizontal
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.Default OrElse value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Private Sub SyncAppearance()
            Appearance.ApplyTo(Me)
            Dim wrap = Appearance.TextOptions.WordWrap = WordWrap.Wrap
            Dim h = Appearance.TextOptions.HAlignment
            Dim v = Appearance.TextOptions.VAlignment
            Dim ta As ContentAlignment
            Select Case v
                Case VertAlignment.Center
                    ta = If(h = HorzAlignment.Center, ContentAlignment.MiddleCenter, If(h = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft))
                Case VertAlignment.Bottom
                    ta = If(h = HorzAlignment.Center, ContentAlignment.BottomCenter, If(h = HorzAlignment.Far, ContentAlignment.BottomRight, ContentAlignment.BottomLeft))
                Case Else
                    ta = If(h = HorzAlignment.Center, ContentAlignment.TopCenter, If(h = HorzAlignment.Far, ContentAlignment.TopRight, ContentAlignment.TopLeft))
            End Select
            If TextAlign <> ta Then TextAlign = ta
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SyncAppearance()
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            SyncAppearance()
        End Sub
    End Class

    Partial Public Class LabelImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property Alignment As ContentAlignment
    End Class

    Partial Public Class HyperlinkLabelControl
        Inherits LabelControl
        ''' <summary>
        ''' This stub raises HyperlinkClick with plain EventArgs for any click on the control.
        ''' DevExpress raises it only when a link inside the text is clicked, and it passes
        ''' arguments that describe that link.
        ''' </summary>
        Public Event HyperlinkClick As EventHandler
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent HyperlinkClick(Me, e)
        End Sub
    End Class

    Public Enum ImageToTextAlignment
        None = 0
        LeftCenter = 1
        RightCenter = 2
        TopCenter = 3
        BottomCenter = 4
    End Enum

    ''' <summary>Image settings of a button; the image is put on the Windows Forms button.</summary>
    Partial Public Class SimpleButtonImageOptions
        Friend Owner As SimpleButton
        Private _image As Image
        Private _location As ImageLocation = ImageLocation.Default
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property ImageToTextAlignment As ImageToTextAlignment = ImageToTextAlignment.None
        Public Property ImageToTextIndent As Integer = -1
        Public Property ImageList As Object
        Public Property ImageIndex As Integer = -1

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If Owner IsNot Nothing Then Owner.ApplyImage()
            End Set
        End Property

        Public Property Location As ImageLocation
            Get
                Return _location
            End Get
            Set(value As ImageLocation)
                _location = value
                If Owner IsNot Nothing Then Owner.ApplyImage()
            End Set
        End Property
    End Class

    ''' <summary>A push button.</summary>
    Partial Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceHovered As New AppearanceObject()
        Public ReadOnly Property AppearancePressed As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()
        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
        Public Property StyleController As Object
        Public Property ButtonStyle As BorderStyles = BorderStyles.Default
        ''' <summary>
        ''' AllowFocus is stored but ignored, so this button can still take focus. In DevExpress,
        ''' setting it to False keeps the button from receiving focus.
        ''' </summary>
        Public Property AllowFocus As Boolean = True
        Public Property AutoWidthInLayoutControl As Boolean
        Public Property AllowHtmlDraw As DefaultBoolean
        Public Property PaintStyle As Object
        Public Property ShowFocusRectangle As DefaultBoolean

        Public Sub New()
            ImageOptions = New SimpleButtonImageOptions() With {.Owner = Me}
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Friend Sub ApplyImage()
            Image = ImageOptions.Image
            Select Case ImageOptions.Location
                Case ImageLocation.TopCenter
                    ImageAlign = ContentAlignment.TopCenter : TextImageRelation = TextImageRelation.ImageAboveText
                Case ImageLocation.MiddleCenter
                    ImageAlign = ContentAlignment.MiddleCenter : TextImageRelation = TextImageRelation.Overlay
                Case ImageLocation.MiddleRight
                    ImageAlign = ContentAlignment.MiddleRight : TextImageRelation = TextImageRelation.TextBeforeImage
                Case Else
                    ImageAlign = ContentAlignment.MiddleLeft : TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Appearance.ApplyTo(Me)
        End Sub
    End Class

    Partial Public Class DropDownButton
        Inherits SimpleButton
        Public Property DropDownControl As Object
        Public Property ArrowButtonClick As Boolean
    End Class

    ''' <summary>A panel.</summary>
    Partial Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _borderStyle As BorderStyles = BorderStyles.Default

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel()
        Public Property ContentImage As Image
        Public Property AllowTouchScroll As Boolean

        Public Sub New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Appearance.ApplyTo(Me)
        End Sub

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property
    End Class

    Partial Public Class GroupCaptionImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
    End Class

    ''' <summary>A panel with a caption bar showing its Text.</summary>
    Partial Public Class GroupControl
        Inherits PanelControl

        Private _showCaption As Boolean = True
        Public ReadOnly Property AppearanceCaption As New AppearanceObject()
        Public ReadOnly Property CaptionImageOptions As New GroupCaptionImageOptions()
        ''' <summary>
        ''' CaptionLocation is ignored here, and OnPaint always draws the caption bar along the top.
        ''' DevExpress can place the group caption on any side.
        ''' </summary>
        Public Property CaptionLocation As Object
        Public Property GroupStyle As Object

        Public Sub New()
            MyBase.BorderStyle = BorderStyles.Default
            AddHandler AppearanceCaption.Changed, Sub(s, e) Invalidate()
        End Sub

        Public Property ShowCaption As Boolean
            Get
                Return _showCaption
            End Get
            Set(value As Boolean)
                _showCaption = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                If Not _showCaption Then Return 0
                Return (If(AppearanceCaption.HasFont, AppearanceCaption.Font, Font)).Height + 8
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = MyBase.DisplayRectangle
                Dim h = CaptionHeight
                Return New Rectangle(r.X, r.Y + h, r.Width, Math.Max(0, r.Height - h))
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not _showCaption Then Return
            Dim h = CaptionHeight
            Dim back = If(AppearanceCaption.BackColor.IsEmpty, SystemColors.ControlLight, AppearanceCaption.BackColor)
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, 0, 0, Width, h)
            End Using
            Dim fore = If(AppearanceCaption.ForeColor.IsEmpty, ForeColor, AppearanceCaption.ForeColor)
            TextRenderer.DrawText(e.Graphics, Text, If(AppearanceCaption.HasFont, AppearanceCaption.Font, Font), New Rectangle(6, 0, Width - 12, h), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

    ''' <summary>A panel docked at a side of its parent.</summary>
    Partial Public Class SidePanel
        Inherits Panel
        Public ReadOnly Property Appearance As New AppearanceObject()
        ''' <summary>
        ''' AllowResize is only stored, so the user cannot drag this panel's edge. In DevExpress, a
        ''' SidePanel with AllowResize can be resized by the user.
        ''' </summary>
        Public Property AllowResize As Boolean = True
    End Class

    ''' <summary>A panel of a SplitContainerControl.</summary>
    Partial Public Class SplitGroupPanel
        Inherits PanelControl
        Public Sub New()
            BorderStyle = BorderStyles.NoBorder
        End Sub
    End Class

    ''' <summary>Two panels with a splitter between them (side by side when Horizontal).</summary>
    Partial Public Class SplitContainerControl
        Inherits ContainerControl
        Implements ISupportInitialize

        Private ReadOnly _splitter As Splitter
        Private _horizontal As Boolean = True
        Private _position As Integer = 100
        Public ReadOnly Property Panel1 As New SplitGroupPanel()
        Public ReadOnly Property Panel2 As New SplitGroupPanel()
        Public Property ShowCaption As Boolean
        Public Property CollapsePanel As Object
        ''' <summary>
        ''' FixedPanel is stored but not applied. Panel1 keeps its docked size while Panel2 fills
        ''' the rest, whereas in DevExpress this setting chooses which panel keeps its size when the
        ''' container is resized.
        ''' </summary>
        Public Property FixedPanel As Object
        ''' <summary>
        ''' IsSplitterFixed has no effect in this stub, and the splitter stays draggable. In
        ''' DevExpress, True stops the user from moving the splitter.
        ''' </summary>
        Public Property IsSplitterFixed As Boolean

        Public Event SplitterPositionChanged As EventHandler

        Public Sub New()
            _splitter = New Splitter()
            AddHandler _splitter.SplitterMoved, Sub(s, e)
                                                    _position = If(_horizontal, Panel1.Width, Panel1.Height)
                                                    RaiseEvent SplitterPositionChanged(Me, EventArgs.Empty)
                                                End Sub
            Panel2.Dock = DockStyle.Fill
            Controls.Add(Panel2)
            Controls.Add(_splitter)
            Controls.Add(Panel1)
            ApplyOrientation()
        End Sub

        Private Sub ApplyOrientation()
            Panel1.Dock = If(_horizontal, DockStyle.Left, DockStyle.Top)
            _splitter.Dock = Panel1.Dock
            If _horizontal Then Panel1.Width = _position Else Panel1.Height = _position
        End Sub

        Public Property Horizontal As Boolean
            Get
                Return _horizontal
            End Get
            Set(value As Boolean)
                _horizontal = value
                ApplyOrientation()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                _position = Math.Max(0, value)
                ApplyOrientation()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyOrientation()
        End Sub
    End Class

    ''' <summary>A scrollable container.</summary>
    Partial Public Class XtraScrollableControl
        Inherits ScrollableControl
        Public Sub New()
            AutoScroll = True
        End Sub
    End Class

    Partial Public Class SeparatorControl
        Inherits Control
        Public Property LineColor As Color = Color.Gray
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using p As New Pen(LineColor)
                e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
            End Using
        End Sub
    End Class

    ''' <summary>A progress bar; Position (= EditValue) between Properties.Minimum and Maximum.</summary>
    Partial Public Class ProgressBarControl
        Inherits BaseEdit

        Private ReadOnly _bar As ProgressBar

        Public Sub New()
            _bar = New ProgressBar() With {.Dock = DockStyle.Fill, .Minimum = 0, .Maximum = 100}
            Controls.Add(_bar)
            SetEditValueCore(0, False)
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemProgressBar()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property

        Public Property Position As Integer
            Get
                Try
                    Return Convert.ToInt32(EditValue)
                Catch
                    Return 0
                End Try
            End Get
            Set(value As Integer)
                EditValue = value
            End Set
        End Property

        Public Sub Increment(value As Integer)
            Position += value
        End Sub

        Public Sub PerformStep()
            Position += Properties.Step
        End Sub

        Protected Overrides Sub UpdateDisplay()
            If _bar Is Nothing Then Return
            Dim p = Properties
            _bar.Minimum = Math.Min(p.Minimum, p.Maximum)
            _bar.Maximum = Math.Max(p.Minimum, p.Maximum)
            _bar.Value = Math.Max(_bar.Minimum, Math.Min(_bar.Maximum, Position))
            _bar.Invalidate()
        End Sub

        Public Overrides ReadOnly Property DisplayText As String
            Get
                Dim p = Properties
                If p.PercentView AndAlso p.Maximum > p.Minimum Then Return CInt((Position - p.Minimum) * 100 / (p.Maximum - p.Minimum)).ToString() & "%"
                Return Position.ToString()
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Partial Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private _caption As String = "Check"
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object
        Public Property AllowGrayed As Boolean
        Public Property NullStyle As StyleIndeterminate = StyleIndeterminate.Grayed
        Public Property CheckStyle As Object
        Public Property GlyphAlignment As HorzAlignment = HorzAlignment.Default
        Public Property CheckBoxOptions As New CheckBoxOptions()

        Public Event CheckedChanged As EventHandler

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Friend Sub RaiseCheckedChanged(sender As Object, e As EventArgs)
            RaiseEvent CheckedChanged(sender, e)
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New CheckEdit()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                Return "CheckEdit"
            End Get
        End Property
    End Class

    Partial Public Class CheckBoxOptions
        Public Property Style As Object
    End Class

    Partial Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Public Property Minimum As Integer = 0
        Public Property Maximum As Integer = 100
        Public Property [Step] As Integer = 10
        Public Property PercentView As Boolean = True
        Public Property ShowTitle As Boolean
        Public Property ProgressViewStyle As Object

        Public Overrides Function CreateEditor() As BaseEdit
            Dim ed As New ProgressBarControl()
            ed.AttachRepositoryItem(Me)
            Return ed
        End Function
    End Class

    ''' <summary>Ribbon/bar editor items that only hold their settings (font pickers, galleries, labels, links).</summary>
    Partial Public Class RepositoryItemFontEdit
        Inherits RepositoryItemComboBox
        Public Sub New()
            For Each f In FontFamily.Families
                Items.Add(f.Name)
            Next
        End Sub
    End Class

    Partial Public Class RepositoryItemPopupGalleryEdit
        Inherits RepositoryItemPopupBase
        Public Property Gallery As Object
    End Class

    Partial Public Class RepositoryItemHypertextLabel
        Inherits RepositoryItem
    End Class

    Partial Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
        Public Property SingleClick As Boolean
        Public Property LinkColor As Color
        ''' <summary>
        ''' OpenLink is declared but never raised in this stub. In DevExpress it fires when the user
        ''' activates the link in the editor.
        ''' </summary>
        Public Event OpenLink As EventHandler
    End Class

End Namespace
