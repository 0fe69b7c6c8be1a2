' Stand-in for DevExpress (DevExpress.XtraBars.Docking2010.DocumentManager, Views.BaseView and
' Views.Tabbed.TabbedView): the manager makes its MdiParent a Windows Forms MDI container, and Windows
' Forms MDI shows the child forms inside the main window.
Namespace DevExpress.XtraBars.Docking2010.Views

    ''' <summary>How a document manager shows its documents; the settings only hold their values.</summary>
    Partial Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Manager As DevExpress.XtraBars.Docking2010.DocumentManager

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The views of a document manager.</summary>
    Partial Public Class BaseViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)

        Public Sub AddRange(views As BaseView())
            If views Is Nothing Then Return
            For Each v In views
                If v IsNot Nothing AndAlso Not Contains(v) Then Add(v)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    Partial Public Class TabbedView
        Inherits DevExpress.XtraBars.Docking2010.Views.BaseView

        ''' <summary>
        ''' This class adds nothing to BaseView, so documents appear as plain Windows Forms MDI
        ''' child windows. The DevExpress TabbedView shows each document as a tab in the main
        ''' window.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010

    ''' <summary>Shows the MDI children of its MdiParent (plain Windows Forms MDI).</summary>
    Partial Public Class DocumentManager
        Inherits Component
        Implements ISupportInitialize

        Private _mdiParent As Form
        Private _view As Views.BaseView

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property ViewCollection As New Views.BaseViewCollection()
        Public Property MenuManager As Object

        Public Property MdiParent As Form
            Get
                Return _mdiParent
            End Get
            Set(value As Form)
                _mdiParent = value
                If value IsNot Nothing AndAlso Not value.IsMdiContainer Then value.IsMdiContainer = True
            End Set
        End Property

        Public Property View As Views.BaseView
            Get
                Return _view
            End Get
            Set(value As Views.BaseView)
                _view = value
                If value IsNot Nothing Then
                    value.Manager = Me
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
