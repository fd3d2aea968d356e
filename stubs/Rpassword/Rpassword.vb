' Stand-in for Rpassword.exe, the outside password-registration tool that the main window's
' パスワード設定 (MenuItem30_Click) starts with Shell. Registration is not available here: it
' always refuses, says so and writes nothing, so Rpassword.dat stays unregistered.
Module Rpassword
    Sub Main()
        MsgBox("パスワードの登録はこの環境では利用できません", MsgBoxStyle.OkOnly, "Rpassword")
    End Sub
End Module
