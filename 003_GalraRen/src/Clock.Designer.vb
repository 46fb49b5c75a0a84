Partial Class Clock
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                UpdateTimer.Enabled = False
                'Deaktivieren und dispose durchführen
                _hourHand.Dispose()
                _minuteHand.Dispose()
                _secondHand.Dispose()
                _centerPoint.Dispose()
                ' Ereignisse entfernen und dispose
                For Each smallMarker As Marker In _smallMarkers
                    RemoveHandler smallMarker.PropertyChanged, AddressOf Element_PropertyChanged
                    RemoveHandler smallMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
                    RemoveHandler smallMarker.ElementPainting, AddressOf SmallMarkers_ElementPainting
                    RemoveHandler smallMarker.ElementPainted, AddressOf SmallMarkers_ElementPainted
                    smallMarker.Dispose()
                Next smallMarker
                For Each bigMarker As Marker In _bigMarkers
                    RemoveHandler bigMarker.PropertyChanged, AddressOf Element_PropertyChanged
                    RemoveHandler bigMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
                    RemoveHandler bigMarker.ElementPainting, AddressOf BigMarkers_ElementPainting
                    RemoveHandler bigMarker.ElementPainted, AddressOf BigMarkers_ElementPainted
                    bigMarker.Dispose()
                Next bigMarker
                For Each clockSymbol As Symbol In _symbols
                    RemoveHandler clockSymbol.PropertyChanged, AddressOf Element_PropertyChanged
                    RemoveHandler clockSymbol.CustomSymbolPainting, AddressOf Symbols_ElementCustomPainting
                    RemoveHandler clockSymbol.ElementPainting, AddressOf Symbols_ElementPainting
                    RemoveHandler clockSymbol.ElementPainted, AddressOf Symbols_ElementPainted
                    clockSymbol.Dispose()
                Next clockSymbol

                components.Dispose()
            End If
        Catch ex As Exception
            'possibly disposed
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'UpdateTimer
        '
        Me.UpdateTimer.Enabled = True
        '
        'Clock2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.DoubleBuffered = True
        Me.Name = "Clock2"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents UpdateTimer As System.Windows.Forms.Timer

End Class
