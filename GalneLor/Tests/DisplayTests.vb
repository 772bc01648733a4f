
' Display screens: a generic screen (frmFgen) plays the music its tzForm row names, F06 the file and F07 the
' play count, in the media player; F14 says whether it starts at once.
Public Class DisplayTests

    <Theory>
    <InlineData(1, True)>
    <InlineData(0, False)>
    Public Sub Fgen_StartsTheScreensMusicWithItsPlayCount(ByVal autoPlay As Integer, ByVal playing As Boolean)
        UseFreshData()
        Dim music As String = Path.Combine(gstrAppPath, "data", "开场.mp3")
        ' The file only needs to exist, so 64 zero bytes stand in for audio.
        File.WriteAllBytes(music, New Byte(63) {})
        ' The row goes straight into the data file through SQLite, with the path and the start
        ' flag bound as parameters.
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(gstrAppPath, "data", gDatabase))
            cn.Open()
            ' F07 = 3 is the play count checked later, and @p1 fills F14, the start-at-once flag.
            Using cm As New SqliteCommand("INSERT INTO tzForm (F01,FUP,FTY,F02,F03,F04,F05,F06,F07,F08,F09,F10,F11,F12,F13,F14,LEuser,LEtime) VALUES ('测试音乐','活动开始','01-普通',1,'1-图片','','',@p0,3,0,0,0,0,'',0,@p1,'test','')", cn)
                cm.Parameters.AddWithValue("@p0", music)
                cm.Parameters.AddWithValue("@p1", autoPlay)
                cm.ExecuteNonQuery()
            End Using
        End Using

        ' The shared screen name is set before the form is built, since the form reads it when it
        ' loads.
        frmFgen.mFormID = "测试音乐"
        Dim f As New frmFgen()
        Try
            f.Show()
            ' Pending window messages are run before the player's state is read.
            Application.DoEvents()
            Dim player As AxMediaPlayer.AxMediaPlayer = CType(f.Controls("mPlayer"), AxMediaPlayer.AxMediaPlayer)
            Assert.Equal(music, player.FileName)
            Assert.Equal(3, player.PlayCount)
            ' The theory runs with F14 = 1, which must be playing, and with F14 = 0, which must
            ' not.
            Assert.Equal(playing, player.IsPlaying)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    ' Pictures are stored as the program writes them, "&App&\images\..."; the background and the picture element show.
    <Fact>
    Public Sub Fgen_ShowsTheBackgroundAndPictureOfStoredPaths()
        UseFreshData()
        ' The stored "&App&\images\x.gif" must lead to this file under gstrAppPath for the images
        ' to load.
        Directory.CreateDirectory(Path.Combine(gstrAppPath, "images"))
        Using bmp As New Bitmap(8, 8)
            bmp.Save(Path.Combine(gstrAppPath, "images", "x.gif"), Imaging.ImageFormat.Gif)
        End Using
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(gstrAppPath, "data", gDatabase))
            cn.Open()
            ' One command sets the background of 活动开始 and adds a 20×20 picture element named pic
            ' with the same path.
            Using cm As New SqliteCommand("UPDATE tzForm SET F05='&App&\images\x.gif' WHERE F01='活动开始'; INSERT INTO tzFormz1 (AID,A01,A02,P01,W03,W04) VALUES ('活动开始','pic','05-图片','&App&\images\x.gif',20,20)", cn)
                cm.ExecuteNonQuery()
            End Using
        End Using
        frmFgen.mFormID = "活动开始"
        Dim f As New frmFgen()
        Try
            f.Show()
            Assert.NotNull(f.BackgroundImage)
            ' The element's control is looked up by its A01 name, pic.
            Assert.NotNull(CType(f.Controls("pic"), Infragistics.Win.UltraWinEditors.UltraPictureBox).Image)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

End Class
