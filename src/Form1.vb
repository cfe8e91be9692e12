''' <summary>
''' Packs folders into ".tara" archives and unpacks them again by running the batch scripts
''' maketara.cmd and unpacktara.cmd, found in the program folder. Each button handler builds a
''' two-argument command line (source, then destination) and starts the script with the program
''' folder as working directory. It waits for the script to end before the next item, so items are
''' processed one at a time. The handlers share the status label, setting it for each item, and
''' Ready resets it after a successful run. An exception during the work shows a message and quits
''' the application.
''' </summary>
Public Class Form1

    Private Sub Unpack_Some(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Nothing happens unless the dialog returns OK; every selected file is unpacked in turn.
        If tara.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                For Each archive As String In tara.FileNames
                    ' Each archive is handed on by its full path, wherever it was picked, and
                    ' unpacks into a folder of its name in the program folder. For example,
                    ' "<picked>/lib.tara" becomes "lib", and the script gets
                    ' "<picked>/lib.tara <dir>\lib".
                    Dim item As String = IO.Path.GetFileNameWithoutExtension(archive)
                    status.Text = "Идет распаковка " + item
                    ' The destination folder is made before the script runs; if it already exists,
                    ' CreateDirectory leaves it as it is. Windows accepts both separators, so
                    ' mixing "/" here and "\" below is harmless.
                    IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "/" + item)
                    Dim pp As New ProcessStartInfo
                    pp.Arguments = (archive & " " & My.Application.Info.DirectoryPath & "\" & item)
                    pp.CreateNoWindow = False
                    pp.WindowStyle = ProcessWindowStyle.Hidden
                    pp.FileName = "unpacktara.cmd"
                    pp.WorkingDirectory = My.Application.Info.DirectoryPath
                    Dim prc As Process = Process.Start(pp)
                    ' Waiting keeps scripts from overlapping. Only exceptions reach the Catch: the
                    ' script's exit code is not read, so the success message shows whatever the
                    ' script did.
                    prc.WaitForExit()
                    prc.Dispose()
                Next

                MsgBox("Распаковка успешно завершена." & vbLf & "Если возникли проблемы с распаковкой архива, обратитесь к разработчику программы.")
                Ready()
            Catch ex As Exception
                MsgBox("Возникла ошибка при распаковке. " + ex.Message)
                ' Archives unpacked before the failure stay in place, because the loop stops at
                ' the first exception.
                Application.Exit()
            End Try
        End If
    End Sub

    Private Sub Pack_Some(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If folder.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try

                ' The chosen folder is handed on by its full path, wherever it lies, and the
                ' archive goes to the program folder as "<name>.tara".
                Dim item As String = IO.Path.GetFileName(folder.SelectedPath)
                status.Text = "Идет упаковка " & item
                Dim pp As New ProcessStartInfo
                pp.Arguments = (folder.SelectedPath & " " & My.Application.Info.DirectoryPath & "\" & item & ".tara")
                pp.CreateNoWindow = False
                pp.WindowStyle = ProcessWindowStyle.Hidden
                pp.FileName = "maketara.cmd"
                pp.WorkingDirectory = My.Application.Info.DirectoryPath
                Dim prc As Process = Process.Start(pp)
                prc.WaitForExit()
                prc.Dispose()

                MsgBox("Файл был упакован.")
                Ready()
            Catch ex As Exception
                MsgBox("Возникла ошибка при упаковке. " + ex.Message)
                Application.Exit()
            End Try
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The folder dialog opens at the program folder, which is also where the archives are
        ' written.
        folder.SelectedPath = My.Application.Info.DirectoryPath
    End Sub

    Public Sub Ready()
        status.Text = "Готово."
    End Sub

    Private Sub Pack_ALL(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If MsgBox("ВНИМАНИЕ! Перед началом, проверьте, что в папке, где лежит эта программа, нет лишних папок!" & vbLf & "Нажмите 'Да', чтобы начать.", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Try
            ' GetDirectories lists only direct subfolders, and each one is packed, including
            ' folders made by an earlier unpack. That is why the prompt asks to remove extra
            ' folders first.
            Dim folders() = IO.Directory.GetDirectories(My.Application.Info.DirectoryPath)
            For Each item As String In folders
                ' The full path is cut to its name and rebuilt. For example, "C:\App\lib" gives
                ' the script "C:\App\lib C:\App\lib.tara".
                item = IO.Path.GetFileName(item)
                status.Text = "Идет упаковка " & item
                Dim pp As New ProcessStartInfo
                pp.Arguments = (My.Application.Info.DirectoryPath & "\" & item & " " & My.Application.Info.DirectoryPath & "\" & item & ".tara")
                pp.CreateNoWindow = False
                pp.WindowStyle = ProcessWindowStyle.Hidden
                pp.FileName = "maketara.cmd"
                pp.WorkingDirectory = My.Application.Info.DirectoryPath
                Dim prc As Process = Process.Start(pp)
                prc.WaitForExit()
                prc.Dispose()
            Next
            MsgBox("Все папки были запакованы в .tara." & vbLf & "Если возникли проблемы с упаковкой папок, обратитесь к разработчику программы.")
            Ready()
        Catch ex As Exception
            MsgBox("Возникла ошибка. Файлы и папки повреждены не были. " + ex.Message)
            Application.Exit()
        End Try

    End Sub


    Private Sub Unpack_ALL(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MsgBox("ВНИМАНИЕ! Перед началом, проверьте, что в папке, где лежит эта программа, нет лишних файлов!" & vbLf & "Нажмите 'Да', чтобы начать.", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Try
            ' Only ".tara" files lying directly in the program folder are taken. For example,
            ' "C:\App\lib.tara" becomes "lib", the folder "C:\App\lib" is created, and the script
            ' gets "C:\App\lib.tara C:\App\lib".
            Dim archives() = IO.Directory.GetFiles(My.Application.Info.DirectoryPath, "*.tara")
            For Each item As String In archives
                item = IO.Path.GetFileNameWithoutExtension(item)

                status.Text = "Идет распаковка " & item
                IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "/" + item)

                Dim pp As New ProcessStartInfo
                pp.Arguments = (My.Application.Info.DirectoryPath & "\" + item & ".tara " & My.Application.Info.DirectoryPath & "\" + item)
                pp.CreateNoWindow = False
                pp.WindowStyle = ProcessWindowStyle.Hidden
                pp.FileName = "unpacktara.cmd"
                pp.WorkingDirectory = My.Application.Info.DirectoryPath
                Dim prc As Process = Process.Start(pp)
                prc.WaitForExit()
                prc.Dispose()
            Next
            MsgBox("Все файлы были распакованы." & vbLf & "Если возникли проблемы с упаковкой файлов, обратитесь к разработчику программы.")
            Ready()
        Catch ex As Exception
            MsgBox("Возникла ошибка. Файлы и папки повреждены не были. " + ex.Message)
            Application.Exit()
        End Try


    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If MsgBox("ВНИМАНИЕ! Перед началом, запакуйте все папки." & vbLf & "Нажмите 'Да', чтобы начать.", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' Every subfolder of the program folder is deleted with all its contents, and the prompt
        ' is the only guard. The Try sits inside the loop, so folders deleted before a failure
        ' stay deleted. Unlike the other handlers, the status here shows the full path, and Ready
        ' is not called afterwards.
        Dim folders = IO.Directory.GetDirectories(My.Application.Info.DirectoryPath)
        For Each item As String In folders
            Try
                status.Text = "Идет удаление папки " + item
                My.Computer.FileSystem.DeleteDirectory(item, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception
                MsgBox("Что-то пошло не так. " + ex.Message)
                Application.Exit()
                ' Application.Exit returns to its caller instead of ending the method at once, so
                ' Exit Sub keeps the loop from going on to the next folder.
                Exit Sub
            End Try
        Next
        MsgBox("Все папки были удалены.")
    End Sub
End Class
