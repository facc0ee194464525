Imports System
Imports System.Diagnostics
Imports Microsoft.VisualBasic


Namespace LauncherVierge
Partial Public Class Fenêtre1
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each DoWork handler below downloads the address in Telechargement_a_faire to the path in
	''' Telechargement_a_faire_emplacement. Form_Load fills both shared fields before calling
	''' RunWorkerAsync, so the fields describe one download at a time and must not change while a
	''' worker runs.
	''' </summary>
	Public backgroundWorker1 As System.ComponentModel.BackgroundWorker
	''' <summary>
	''' Shown when the pointer enters pictureBox3 and hidden again when the pointer leaves the strip
	''' itself.
	''' </summary>
	Public toolStrip1 As System.Windows.Forms.ToolStrip
	Public backgroundWorker2 As System.ComponentModel.BackgroundWorker
	Public backgroundWorker3 As System.ComponentModel.BackgroundWorker
	Public backgroundWorker5 As System.ComponentModel.BackgroundWorker

	''' <summary>
	''' Reinstalls the game files. It removes minecraft.jar so a stale copy cannot survive, then
	''' downloads the archive at Lien_dossier_minecraft with no progress UI, a 100000 ms timeout and
	''' overwrite on. It then writes and runs a batch calling 7z with -aoa, so every extracted file
	''' replaces its existing copy. Shell waits for the batch, so the success box appears only after
	''' extraction has ended.
	''' </summary>
	Sub button2_Click(sender As System.Object, e As System.EventArgs)
		MessageBox.Show("Téléchargement et installation en cours...", "Mise a jour")
		Rapido_lecture=_computer.FileSystem.FileExists("" + Application.StartupPath + "\.minecraft\bin\minecraft.jar")
		If Rapido_lecture = True Then
			_computer.FileSystem.DeleteFile("" + Application.StartupPath + "\.minecraft\bin\minecraft.jar", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
		End If
		_computer.Network.DownloadFile("" & Lien_dossier_minecraft & "", "" + Application.StartupPath + "\.minecraft.zip", "", "", False, 100000, True)
		_computer.FileSystem.WriteAllText("" + Application.StartupPath + "\7z.bat", "@echo off" + System.Environment.NewLine + "7z.exe x .minecraft.zip -o.minecraft -aoa", False, System.Text.Encoding.UTF8)
		' The batch names 7z.exe and .minecraft.zip by relative path, so the working directory
		' must be the startup folder before Shell runs it.
		ChDir(Application.StartupPath)
		Shell("7z.bat", AppWinStyle.MinimizedFocus, True)
		MessageBox.Show("Mise a jour de Minecraft réussi.", "Réussi")
	End Sub

	Sub linkLabel1_Click(sender As System.Object, e As System.EventArgs)
		Process.Start(Lien_site_web)
	End Sub

	Sub pictureBox1_Click(sender As System.Object, e As System.EventArgs)
		Process.Start(Lien_page_facebook)
	End Sub

	Sub pictureBox2_Click(sender As System.Object, e As System.EventArgs)
		Process.Start(Lien_page_twitter)
	End Sub

	''' <summary>
	''' The flag is cleared only after DownloadFile returns, and that is what ends the empty wait
	''' loop in Form_Load. The four handlers below repeat this for the other workers.
	''' </summary>
	Sub backgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs)
		_computer.Network.DownloadFile("" & Telechargement_a_faire & "", "" & Telechargement_a_faire_emplacement & "")
		Telechargement_a_faire_fini=False
	End Sub

	Sub backgroundWorker2_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs)
		_computer.Network.DownloadFile("" & Telechargement_a_faire & "", "" & Telechargement_a_faire_emplacement & "")
		Telechargement_a_faire_fini=False
	End Sub

	Sub backgroundWorker3_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs)
		_computer.Network.DownloadFile("" & Telechargement_a_faire & "", "" & Telechargement_a_faire_emplacement & "")
		Telechargement_a_faire_fini=False
	End Sub

	Sub backgroundWorker4_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs)
		_computer.Network.DownloadFile("" & Telechargement_a_faire & "", "" & Telechargement_a_faire_emplacement & "")
		Telechargement_a_faire_fini=False
	End Sub

	Sub backgroundWorker5_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs)
		_computer.Network.DownloadFile("" & Telechargement_a_faire & "", "" & Telechargement_a_faire_emplacement & "")
		Telechargement_a_faire_fini=False
	End Sub
	
	''' <summary>
	''' Each tick copies the worker's IsBusy into the shared flag. This is a second route that turns
	''' the flag False once the worker has stopped, even when DoWork ended through an exception
	''' before its own assignment.
	''' </summary>
	Sub timer1_Tick(sender As System.Object, e As System.EventArgs)
		Telechargement_a_faire_fini =backgroundWorker1.IsBusy
	End Sub
	
	Sub quitterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
		Application.Exit()
	End Sub
	
	Sub ramToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
		Gerer_ram.ShowDialog
	End Sub
	
	Sub toolStrip1_MouseLeave(sender As System.Object, e As System.EventArgs)
		toolStrip1.Visible=false
	End Sub
		
	Sub pictureBox3_MouseEnter(sender As System.Object, e As System.EventArgs)
		toolStrip1.Visible=true
	End Sub
	
	Sub timer2_Tick(sender As System.Object, e As System.EventArgs)
		Telechargement_a_faire_fini =backgroundWorker2.IsBusy
	End Sub
	
	Sub timer3_Tick(sender As System.Object, e As System.EventArgs)
		Telechargement_a_faire_fini =backgroundWorker3.IsBusy
	End Sub
	
	Sub timer4_Tick(sender As System.Object, e As System.EventArgs)
		Telechargement_a_faire_fini =backgroundWorker5.IsBusy
	End Sub
End Class
End Namespace
