' Combines a date picker, InnerDTP, and a time checkbox, chkTimeEnabled, into one control with a
' nullable Value, a switchable date order and optional time display. The control's own
' ValueChanged is raised from three places: the Value setter, every change of InnerDTP, and
' leaving the control when the time checkbox or date differs from what the last InnerDTP change
' recorded. Layout and format come from RearrangeDateControls, which runs whenever AmericanFormat
' or the checkbox changes.
Imports System.ComponentModel

Public Class MyDateTimePicker
    Public Event ValueChanged As EventHandler
    ''' <summary>
    ''' While True, the Value setter updates the picker without raising ValueChanged.
    ''' </summary>
    Dim suppressEvent As Boolean = False

    Dim _value As Date? = Nothing
    <Category("Data")>
    Public Property Value As Date?
        Get
            Return InnerDTP.Value
        End Get
        Set(value As Date?)
            ' The getter reads InnerDTP, so after Nothing is assigned it returns today's date
            ' rather than Nothing. Once a value is stored, assigning an equal one does nothing. A
            ' changed InnerDTP.Value also runs InnerDTP_ValueChanged, which raises the event from
            ' there too.
            If _value.HasValue Then
                If Not _value.Equals(value) Then
                    _value = value
                    If value IsNot Nothing Then
                        InnerDTP.Value = value
                    Else
                        InnerDTP.Value = Date.Today
                    End If
                    If Not suppressEvent Then
                        RaiseEvent ValueChanged(Me, EventArgs.Empty)
                    End If
                End If
            Else
                _value = value
                If value IsNot Nothing Then
                    InnerDTP.Value = value
                Else
                    InnerDTP.Value = Date.Today
                End If
                If Not suppressEvent Then
                    RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <Category("Appearance")>
    Public Property DTPBackColor As Color
        Get
            Return InnerDTP.BackColor
        End Get
        Set(value As Color)
            ' Setting either colour also re-enables the inner picker.
            InnerDTP.BackColor = value
            InnerDTP.Enabled = True
        End Set
    End Property

    <Category("Appearance")>
    Public Property DTPForeColor As Color
        Get
            Return InnerDTP.ForeColor
        End Get
        Set(value As Color)
            InnerDTP.ForeColor = value
            InnerDTP.Enabled = True
        End Set
    End Property

    Dim _AmericanFormat As Boolean = False
    <Category("Behavior")>
    Public Property AmericanFormat As Boolean
        Get
            Return _AmericanFormat
        End Get
        Set(value As Boolean)
            If Not _AmericanFormat = value Then
                _AmericanFormat = value
                RearrangeDateControls()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Year through Minute read the inner picker, so they report today's date after Value was set
    ''' to Nothing.
    ''' </summary>
    Public ReadOnly Property Year As Integer
        Get
            Return InnerDTP.Value.Year
        End Get
    End Property

    Public ReadOnly Property Month As Integer
        Get
            Return InnerDTP.Value.Month
        End Get
    End Property

    Public ReadOnly Property Day As Integer
        Get
            Return InnerDTP.Value.Day
        End Get
    End Property

    Public ReadOnly Property Hour As Integer
        Get
            Return InnerDTP.Value.Hour
        End Get
    End Property

    Public ReadOnly Property Minute As Integer
        Get
            Return InnerDTP.Value.Minute
        End Get
    End Property

    Public ReadOnly Property TimeStrValue As String
        Get
            ' At 9:05 in the evening this gives 21:05; with time off, it gives the empty string.
            If TimeEnabled Then
                Return InnerDTP.Value.ToString("HH:mm")
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property TimeEnabled As Boolean
        Get
            Return chkTimeEnabled.Checked
        End Get
        Set(value As Boolean)
            chkTimeEnabled.Checked = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Turning time on widens the picker from 120 to 170 pixels, and in both cases the checkbox is
    ''' placed 3 pixels past the picker's right edge.
    ''' </summary>
    Private Sub RearrangeDateControls()
        If chkTimeEnabled.Checked = True Then
            If AmericanFormat Then
                InnerDTP.CustomFormat = "MM / dd / yyyy   HH : mm"
            Else
                InnerDTP.CustomFormat = "yyyy / MM / dd   HH : mm"
            End If

            InnerDTP.Width = 170
            chkTimeEnabled.Left = InnerDTP.Width + 3
        Else
            If AmericanFormat Then
                InnerDTP.CustomFormat = "MM / dd / yyyy"
            Else
                InnerDTP.CustomFormat = "yyyy / MM / dd"
            End If

            InnerDTP.Width = 120
            chkTimeEnabled.Left = InnerDTP.Width + 3
        End If

        If AmericanFormat Then
            chkTimeEnabled.Text = "Time"
        Else
            chkTimeEnabled.Text = "時刻"
        End If
    End Sub

    Private Sub chkTimeEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkTimeEnabled.CheckedChanged
        RearrangeDateControls()
    End Sub

    Dim oldvalue As Date? 'DTP操作後か否かを調べるため
    Dim oldTimeEnabled As Boolean 'DTP操作後か否かを調べるため

    Private Sub InnerDTP_ValueChanged(sender As Object, e As EventArgs) Handles InnerDTP.ValueChanged
        oldvalue = InnerDTP.Value
        oldTimeEnabled = TimeEnabled
        RaiseEvent ValueChanged(sender, e)
    End Sub

    Private Sub MyDateTimePicker_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' Before any inner change, oldvalue is Nothing, so the comparison yields Nothing, which If
        ' treats as False. A toggled checkbox still forces the event: oldTimeEnabled starts False,
        ' so switching time on and leaving raises ValueChanged with a Nothing sender.
        Dim CheckValueChanged As Boolean? = (oldvalue <> Value)
        CheckValueChanged = If(oldTimeEnabled <> TimeEnabled, True, CheckValueChanged)
        If CheckValueChanged Then
            RaiseEvent ValueChanged(Nothing, New EventArgs)
        End If
    End Sub
End Class
