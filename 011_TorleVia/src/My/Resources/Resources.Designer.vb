Option Strict On
Option Explicit On

Namespace My.Resources

    ' The window's images, read from TorleVia.Resources (PNG bytes in Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TorleVia.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Private Function Image(ByVal name As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject(name), Byte())))
        End Function


        Friend ReadOnly Property AddTime() As Global.System.Drawing.Bitmap
            Get
                Return Image("AddTime")
            End Get
        End Property

        Friend ReadOnly Property BlankTest() As Global.System.Drawing.Bitmap
            Get
                Return Image("BlankTest")
            End Get
        End Property

        Friend ReadOnly Property InvBlankTest() As Global.System.Drawing.Bitmap
            Get
                Return Image("InvBlankTest")
            End Get
        End Property

        Friend ReadOnly Property InvalidButtonHover1() As Global.System.Drawing.Bitmap
            Get
                Return Image("InvalidButtonHover1")
            End Get
        End Property

        Friend ReadOnly Property InvalidButtonNormal1() As Global.System.Drawing.Bitmap
            Get
                Return Image("InvalidButtonNormal1")
            End Get
        End Property

        Friend ReadOnly Property InvalidTest() As Global.System.Drawing.Bitmap
            Get
                Return Image("InvalidTest")
            End Get
        End Property

        Friend ReadOnly Property Participant() As Global.System.Drawing.Bitmap
            Get
                Return Image("Participant")
            End Get
        End Property

        Friend ReadOnly Property PauseTimer() As Global.System.Drawing.Bitmap
            Get
                Return Image("PauseTimer")
            End Get
        End Property

        Friend ReadOnly Property PauseTimer2() As Global.System.Drawing.Bitmap
            Get
                Return Image("PauseTimer2")
            End Get
        End Property

        Friend ReadOnly Property PauseTimerDisabled_Large() As Global.System.Drawing.Bitmap
            Get
                Return Image("PauseTimerDisabled_Large")
            End Get
        End Property

        Friend ReadOnly Property PauseTimerNormal_Large() As Global.System.Drawing.Bitmap
            Get
                Return Image("PauseTimerNormal_Large")
            End Get
        End Property

        Friend ReadOnly Property PlayTime() As Global.System.Drawing.Bitmap
            Get
                Return Image("PlayTime")
            End Get
        End Property

        Friend ReadOnly Property RemoveTime() As Global.System.Drawing.Bitmap
            Get
                Return Image("RemoveTime")
            End Get
        End Property

        Friend ReadOnly Property SetTimer_Large() As Global.System.Drawing.Bitmap
            Get
                Return Image("SetTimer_Large")
            End Get
        End Property

        Friend ReadOnly Property _1_elipsis() As Global.System.Drawing.Bitmap
            Get
                Return Image("_1_elipsis")
            End Get
        End Property

        Friend ReadOnly Property _1_inTesting() As Global.System.Drawing.Bitmap
            Get
                Return Image("_1_inTesting")
            End Get
        End Property

        Friend ReadOnly Property _1_submittedCompleted() As Global.System.Drawing.Bitmap
            Get
                Return Image("_1_submittedCompleted")
            End Get
        End Property

        Friend ReadOnly Property acceptLogins_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("acceptLogins_32")
            End Get
        End Property

        Friend ReadOnly Property availableMessages_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("availableMessages_32")
            End Get
        End Property

        Friend ReadOnly Property groupProgress_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("groupProgress_32")
            End Get
        End Property

        Friend ReadOnly Property helpButton_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("helpButton_32")
            End Get
        End Property

        Friend ReadOnly Property noAvailableMessages_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("noAvailableMessages_32")
            End Get
        End Property

        Friend ReadOnly Property save_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("save_32")
            End Get
        End Property

        Friend ReadOnly Property sessions_321() As Global.System.Drawing.Bitmap
            Get
                Return Image("sessions_321")
            End Get
        End Property

        Friend ReadOnly Property startPoll_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("startPoll_32")
            End Get
        End Property

        Friend ReadOnly Property startPoll_64() As Global.System.Drawing.Bitmap
            Get
                Return Image("startPoll_64")
            End Get
        End Property

        Friend ReadOnly Property stopPoll_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("stopPoll_32")
            End Get
        End Property

        Friend ReadOnly Property timer_32() As Global.System.Drawing.Bitmap
            Get
                Return Image("timer_32")
            End Get
        End Property

        Friend ReadOnly Property timer_64() As Global.System.Drawing.Bitmap
            Get
                Return Image("timer_64")
            End Get
        End Property

    End Module

End Namespace
