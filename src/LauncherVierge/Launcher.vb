Imports Microsoft.VisualBasic.Devices
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Text
Imports System.Drawing.Printing
Imports System.Net.Sockets
Namespace LauncherVierge
Partial Public Class Fenêtre1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked state decides whether the password typed in maskedTextBox1 is kept in the encrypted
    ''' User.drk file or replaced there by an empty line.
    ''' </summary>
    Public checkBox1 As System.Windows.Forms.CheckBox
    Public textBox1 As System.Windows.Forms.TextBox
    Public maskedTextBox1 As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Runs the whole launch: it validates the form, rewrites the encrypted user file under the
    ''' folder named by NomServeur, writes a temporary batch script into the startup folder, runs
    ''' that script and closes the launcher. The batch file is built from the shared fields
    ''' Ram_dedier, Mode_solo, Ipserveurminecraft and Lancer_en_jar, so those must be set before the
    ''' click.
    ''' </summary>
    Public Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        
        Nom_Uti = textBox1.Text
        Mdp_uti = maskedTextBox1.Text
        ' The name is checked before the password, so at most one message is shown, and an empty
        ' field stops the method before any file is touched or anything is launched.
        If Nom_Uti = "" Then
            MessageBox.Show("Entrez un pseudo.", "IErreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf Mdp_uti = "" Then
            MessageBox.Show("Entrez votre mot de passe.", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        
        Mdp_Doit_etre_sauvgarder = checkBox1.Checked
        ' An unset memory amount falls back to 512, which the batch later uses as megabytes, for
        ' example -Xmx512M.
        If Ram_dedier = "" Then
            Ram_dedier = "512"
        End If
        ' Each of the four branches writes User.txt with the lines name, password (or an empty
        ' line when saving is off), memory amount, then a closing marker line. It encrypts
        ' User.txt into User.drk and then deletes the plain User.txt. When User.drk already exists
        ' it is deleted first, so the encrypted file is created fresh each time.
        If Mdp_Doit_etre_sauvgarder = True Then
            Verification_lors_sauvgarde_ = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\User.drk")
            If Verification_lors_sauvgarde_ = True Then
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.drk", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Nom_Uti & "" & Environment.NewLine & "" & Mdp_uti & "" & Environment.NewLine & "" & Ram_dedier & "" & Environment.NewLine & "End of user file", False, System.Text.Encoding.UTF8)
                VelerSoftware_GeneralPlugin.EncryptOrDecryptFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Application.StartupPath & "\" & NomServeur & "\User.drk", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Else
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Nom_Uti & "" & Environment.NewLine & "" & Mdp_uti & "" & Environment.NewLine & "" & Ram_dedier & "" & Environment.NewLine & "End of user file", False, System.Text.Encoding.UTF8)
                VelerSoftware_GeneralPlugin.EncryptOrDecryptFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Application.StartupPath & "\" & NomServeur & "\User.drk", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
        Else
            Verification_lors_sauvgarde_ = _computer.FileSystem.FileExists("" & Application.StartupPath & "\" & NomServeur & "\User.drk")
            If Verification_lors_sauvgarde_ = True Then
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.drk", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Nom_Uti & "" & Environment.NewLine & "" & Environment.NewLine & "" & Ram_dedier & "" & Environment.NewLine & "End of user file", False, System.Text.Encoding.UTF8)
                VelerSoftware_GeneralPlugin.EncryptOrDecryptFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Application.StartupPath & "\" & NomServeur & "\User.drk", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            Else
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Nom_Uti & "" & Environment.NewLine & "" & Environment.NewLine & "" & Ram_dedier & "" & Environment.NewLine & "End of user file", False, System.Text.Encoding.UTF8)
                VelerSoftware_GeneralPlugin.EncryptOrDecryptFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", "" & Application.StartupPath & "\" & NomServeur & "\User.drk", VelerSoftware_GeneralPlugin.CreateKey(""), VelerSoftware_GeneralPlugin.CreateIV(""), VelerSoftware_GeneralPlugin.CryptoAction.ActionEncrypt)
                _computer.FileSystem.DeleteFile("" & Application.StartupPath & "\" & NomServeur & "\User.txt", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
        End If
        
        'Direct Launch
        Lancer_en_jar = Tableaudelecture(58)
        ' An empty table entry is treated as false, so the program is run through its executable
        ' rather than through the java command line.
        If Lancer_en_jar = "" Then Lancer_en_jar = False
        ' Every generated script saves %appdata% and then points it at the current folder, so the
        ' client finds its data folder beside the launcher. A folder named without the leading dot
        ' is renamed to the dotted name. After the client exits, the script restores %appdata% and
        ' deletes itself.
        If Lancer_en_jar = True Then
            ' Only the value "Oui" selects solo mode, and that mode leaves the server address off
            ' the command line. Any other value adds it as a final quoted argument.
            If Mode_solo = "Oui" Then
                ' Starts the client from the jar files in the bin folder with equal maximum and
                ' initial heap sizes, using the native libraries from the natives folder. Name and
                ' password go through ArgumentBatch, so quotes and percent signs in them cannot
                ' break the command line.
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\Tempminecraft.bat", "@echo off" & Environment.NewLine & "set tmpappdata=%appdata%" & Environment.NewLine & "set appdata=%cd%" & Environment.NewLine & "" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\.minecraft" & Chr(34) & "" & " goto Execution" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\minecraft" & Chr(34) & "" & " rename minecraft .minecraft " & Environment.NewLine & "" & Environment.NewLine & ":Execution" & Environment.NewLine & "cd %cd%\.minecraft\bin" & Environment.NewLine & "java -Xmx" & Ram_dedier & "M -Xms" & Ram_dedier & "M -cp minecraft.jar;lwjgl.jar;lwjgl_util.jar;jinput.jar; -Djava.library.path=natives net.minecraft.client.Minecraft " & ArgumentBatch("--user=" & Nom_Uti) & " " & ArgumentBatch("--password=" & Mdp_uti) & Environment.NewLine & "" & Environment.NewLine & "set appdata=%tmpappdata%" & Environment.NewLine & "set tmpappdata=" & Environment.NewLine & "del Tempminecraft.bat", False, System.Text.Encoding.Default)
            Else
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\Tempminecraft.bat", "@echo off" & Environment.NewLine & "set tmpappdata=%appdata%" & Environment.NewLine & "set appdata=%cd%" & Environment.NewLine & "" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\.minecraft" & Chr(34) & "" & " goto Execution" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\minecraft" & Chr(34) & "" & " rename minecraft .minecraft" & Environment.NewLine & "" & Environment.NewLine & ":Execution" & Environment.NewLine & "cd %cd%\.minecraft\bin" & Environment.NewLine & "java -Xmx" & Ram_dedier & "M -Xms" & Ram_dedier & "M -cp minecraft.jar;lwjgl.jar;lwjgl_util.jar;jinput.jar; -Djava.library.path=natives net.minecraft.client.Minecraft " & ArgumentBatch("--user=" & Nom_Uti) & " " & ArgumentBatch("--password=" & Mdp_uti) & " " & ArgumentBatch(Ipserveurminecraft) & Environment.NewLine & "" & Environment.NewLine & "set appdata=%tmpappdata%" & Environment.NewLine & "set tmpappdata=" & Environment.NewLine & "del Tempminecraft.bat", False, System.Text.Encoding.Default)
            End If
        Else
            If Mode_solo = "Oui" Then
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\Tempminecraft.bat", "@Echo off" & Environment.NewLine & "set tmpappdata=%appdata%" & Environment.NewLine & "set appdata=%cd%" & Environment.NewLine & "" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\.minecraft" & Chr(34) & "" & " goto Execution" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\minecraft" & Chr(34) & "" & " rename minecraft .minecraft" & Environment.NewLine & "" & Environment.NewLine & ":Execution" & Environment.NewLine & "" & Chr(34) & ".minecraft\Minecraft.exe" & Chr(34) & " " & ArgumentBatch("--user=" & Nom_Uti) & " " & ArgumentBatch("--password=" & Mdp_uti) & " " & Environment.NewLine & "" & Environment.NewLine & "set appdata=%tmpappdata%" & Environment.NewLine & "set tmpappdata=" & Environment.NewLine & "del tempminecraft.bat", False, System.Text.Encoding.Default)
            Else
                ' Unlike the solo executable line, this one also passes --noupdate and the memory
                ' flags to the executable, written as a lower-case m.
                _computer.FileSystem.WriteAllText("" & Application.StartupPath & "\Tempminecraft.bat", "@echo off" & Environment.NewLine & "set tmpappdata=%appdata%" & Environment.NewLine & "set appdata=%cd%" & Environment.NewLine & "" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\.minecraft" & Chr(34) & "" & " goto Execution" & Environment.NewLine & "if exist " & "" & Chr(34) & "%cd%\minecraft" & Chr(34) & "" & " rename minecraft .minecraft" & Environment.NewLine & "" & Environment.NewLine & ":Execution" & Environment.NewLine & "" & Chr(34) & ".\.minecraft\Minecraft.exe" & Chr(34) & " " & ArgumentBatch("--user=" & Nom_Uti) & " " & ArgumentBatch("--password=" & Mdp_uti) & " " & ArgumentBatch(Ipserveurminecraft) & " --noupdate -Xmx" & Ram_dedier & "m -Xms" & Ram_dedier & "m" & Environment.NewLine & "" & Environment.NewLine & "set appdata=%tmpappdata%" & Environment.NewLine & "set tmpappdata=" & Environment.NewLine & "del Tempminecraft.bat", False, System.Text.Encoding.Default)
            End If
        End If
        ' The scripts rely on %cd%, so the working directory is set to the launcher folder before
        ' the script runs. Shell does not wait for the script to finish, which lets the launcher
        ' exit right away.
        ChDir(Application.StartupPath)
        Shell("Tempminecraft.bat", AppWinStyle.MinimizedFocus)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Turns one value into a single quoted argument for a batch command line. A backslash run is
    ''' counted and only written out once the next character is known. Before a quote the run is
    ''' doubled and the quote becomes two quotes. Before an ordinary character the run is copied
    ''' unchanged. Example: a\"b gives "a\\""b", and C:\x\ gives "C:\x\\" so the closing quote is
    ''' not escaped.
    ''' </summary>
    Private Shared Function ArgumentBatch(ByVal valeur As String) As String
        ' A null or empty value yields no argument at all, not a pair of empty quotes.
        If String.IsNullOrEmpty(valeur) Then Return String.Empty
        Dim resultat As New StringBuilder()
        Dim barres As Integer = 0
        resultat.Append(""""c)
        For Each c As Char In valeur
            If c = "\"c Then
                barres += 1
            ElseIf c = """"c Then
                resultat.Append("\"c, barres * 2)
                resultat.Append("""""")
                barres = 0
            ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                ' Carriage returns and line feeds are dropped, because a line break would end the
                ' batch command early.
                Continue For
            Else
                resultat.Append("\"c, barres)
                resultat.Append(c)
                barres = 0
            End If
        Next
        ' Trailing backslashes are doubled so that they cannot escape the closing quote.
        resultat.Append("\"c, barres * 2)
        resultat.Append(""""c)
        ' Percent signs are doubled because a batch file reads %% as a literal percent. Otherwise
        ' a value such as 50%x% could be expanded as a variable.
        Return resultat.ToString().Replace("%", "%%")
    End Function

End Class
End Namespace
