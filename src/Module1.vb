''' <summary>
''' i, lname, z and the other counters are module-level and shared by every method here, including
''' the recursive shredfolder. Callers must not rely on their values between calls.
''' </summary>
Module Module1
    ' Declaração de Variáveis Usadas no Sistema
    Private i, b, x As Integer, y, z As Long, lname, it As Integer
    ' ***********************************************************
    ' * Manipulação Principal de Arquivos *
    ' ***********************************************************
    Public Function shredf(ByVal pathfile As String)
        If System.IO.File.Exists(pathfile) Then
            Dim sizeText As String ' tamanho aproximado do arquivo para o label2
            ' Size text for the label only. For 2,500,000 bytes, 2500000 / 1024000 = 2.44140625,
            ' and Mid keeps the first five characters, "2.441".
            If FileLen(pathfile) < 1024 Then
                sizeText = FileLen(pathfile) & " byte"
            Else
                If FileLen(pathfile) < 1024000 Then
                    ' The Kb figure divides by 1000 while the threshold is 1024000. For 500,000
                    ' bytes this shows "500".
                    sizeText = Mid(CStr(FileLen(pathfile) / 1000), 1, 5) & " Kb"
                Else
                    If FileLen(pathfile) < 1024000000 Then
                        sizeText = Mid(CStr(FileLen(pathfile) / 1024000), 1, 5) & " Mb"
                    Else
                        sizeText = Mid(CStr(FileLen(pathfile) / 1024000000), 1, 5) & " Gb"
                    End If
                End If
            End If
            Form1.Label2.Text = "Shredding " & My.Computer.FileSystem.GetFileInfo(pathfile).Name & " ( " & sizeText & " )."
            ' Lets the label repaint before the long write in writer blocks the UI thread.
            Call System.Windows.Forms.Application.DoEvents()


            ' ***************************
            ' Processo de Preenchimento *
            ' ***************************
            ' The writing, renaming and deletion are all inside this Try, so a failure in any of
            ' them lists the file in the report.
            Dim dirpath As String = pathfile
            Try
                Call writer(pathfile) 'processo de escrita

                ' ***************************
                ' Processo de Trituração    *
                ' ***************************

                Dim path As String ' caminho truncado do arquivo original
                ' Position of the last path separator. For "C:\a\notes.txt", i = 5, lname = 9 and path
                ' = "C:\a\" (trailing separator kept).
                i = InStrRev(pathfile, System.IO.Path.DirectorySeparatorChar) ' Acha o último separador de path.
                lname = Len(pathfile) - i ' cálculo do tamanho proporcional do arquivo para rename tamanho = tamanho original.
                path = Left(pathfile, i)
                ' Se o nome do arquivo é muito pequeno gera nomes de arquivo com 8 caracteres
                If lname <= 8 Then
                    lname = 8
                End If

                ' variáveis de processo
                Dim newName As String
                Dim ShortName As String
                Dim chrs As String
                Dim AllChars As String

                ' Lista com caracteres disponíveis
                AllChars = "0oQ8u7y6S5reB2Kq1E0kj4hNR6Ff7sU9n2bHOJY6z"
                ' loop de renomeação
                For i = 1 To 9
                    ShortName = ""
                    Do ' monta o short name e renomeia o arquivo
                        Randomize()
                        ' Rnd() is in [0, 1), so the index always lies between 1 and
                        ' Len(AllChars).
                        chrs = Mid$(AllChars, CInt(Int(Rnd() * Len(AllChars)) + 1), 1)
                        ShortName = ShortName & chrs
                    Loop While Len(ShortName) < lname ' monta o short name até o tamanho adequado ( proporcional ao arquivo original para poder ser renomeado)
                    newName = path & ShortName
                    ' Rename uses full paths, so the file stays in its folder. Any failure, such
                    ' as a name already in use, jumps to the Catch and lists the file.
                    Rename(dirpath, newName) ' renomeia 9 vezes o arquivo
                    ' The next rename and the Kill must act on the latest name, not the original
                    ' one.
                    dirpath = newName
                    newName = ""
                Next i

                ' ******************************
                ' Processo de Destruição Final *
                ' ******************************
                Form1.pb.PerformStep() ' barra de progresso
                Kill(dirpath) ' deleta o arquivo
                ' Resets the bar for the next file.
                Form1.pb.Value = 0 ' barra de progresso
                Call System.Windows.Forms.Application.DoEvents()
                Call System.Threading.Thread.Sleep(10)

            Catch ex As Exception

                ' Lists the path the file has now, which after a rename is one of the random names.
                report.List.Items.Add(dirpath)
                report.Refresh()
                ' Any failure from Show is ignored, so the caller can go on to the next file.
                Try
                    report.Show()
                Catch
                    Exit Try
                End Try

            End Try

        End If

    End Function

    ''' <summary>
    ''' Shreds subfolders depth first and then renames and deletes this folder. It never touches
    ''' files, so a folder that still holds files fails at Directory.Delete.
    ''' </summary>
    Public Function shredfolder(ByVal pathfile As String)
        Try
            ' A missing or unreadable folder throws here and is swallowed by the Catch below.
            If System.IO.Directory.GetDirectories(pathfile).Length > 0 Then
                Dim array As String() = System.IO.Directory.GetDirectories(pathfile)
                Dim d As String
                For Each d In array
                    Call shredfolder(d)
                Next
            End If


            ' ***************************
            ' Processo de Rename  *
            ' ***************************

            Dim dirpath As String = pathfile
            Dim path As String ' caminho truncado da pasta original
            ' The recursive calls above overwrite the shared i and lname, so these must be
            ' computed after the recursion finishes, as here.
            i = InStrRev(pathfile, System.IO.Path.DirectorySeparatorChar)
            lname = Len(pathfile) - i
            path = Left(pathfile, i)
            ' Se o nome da pasta é muito pequeno gera nomes com 8 caracteres
            If lname <= 8 Then
                lname = 8
            End If

            ' variáveis de processo
            Dim newName As String
            Dim ShortName As String
            Dim chrs As String
            Dim AllChars As String

            ' Lista com caracteres disponíveis
            AllChars = "0oQ8u7y6S5reB2Kq1E0kj4hNR6Ff7sU9n2bHOJY6z"
            ' loop de renomeação
            For i = 1 To 9
                ShortName = ""
                Do ' monta o short name e renomeia a pasta
                    Randomize()
                    chrs = Mid$(AllChars, CInt(Int(Rnd() * Len(AllChars)) + 1), 1)
                    ShortName = ShortName & chrs
                Loop While Len(ShortName) < lname ' monta o short name até o tamanho adequado ( proporcional ao nome original para poder ser renomeado)
                newName = path & ShortName
                Rename(dirpath, newName) ' renomeia 9 vezes a pasta
                dirpath = newName
                newName = ""
            Next i

            ' Deleta a pasta
            Call System.IO.Directory.Delete(dirpath)
            Call System.Windows.Forms.Application.DoEvents()
        Catch
            ' 53 is the Visual Basic "File not found" code. Any other error is swallowed too,
            ' because the function ends right after End Try.
            If Err.Number = 53 Then ' não encontrou o arquivo, mas a pasta já havia sido deletada .
                Exit Function
            End If

        End Try
    End Function

    '****************************
    'Processo de Escrita de Dados
    '****************************
    Public Sub writer(ByVal pathfile As String)
        ' Clears read-only and similar attributes so the FileStream can open the file for writing.
        SetAttr(pathfile, FileAttribute.Normal) ' Modifica os atributos para aceitar escrita / leitura no arquivo
        ' Indices 0 to 5120000 give 5,120,001 bytes, so every "For i = 0 To 5120000" loop writes
        ' 5,120,001 bytes per chunk, not 5,120,000.
        Dim buffer(5120000) As Byte ' buffer de escrita de 5 Mb para agilizar o processo.
        Dim shredstream As System.IO.FileStream ' variável interna do sistema
        Dim dados As New Random() ' variável RND do sistema

        ' ************************************************
        ' loop principal de escrita ( 3 vezes )          *
        ' para cada loop: 0000000 / 111111111 / RANDOM   *
        ' ************************************************
        it = 0 ' contador do loop
        ' This loop runs three times (it = 0, 1, 2), and each run holds its own zero, one and
        ' random passes, so the file is written in nine passes in all.
        Do

            ' begin stream
            shredstream = New System.IO.FileStream(pathfile, System.IO.FileMode.Open) ' teste de abertura do stream antes de iniciar o processo.
            ' Session 1
            ' Copia 0000000 em todo arquivo
            Form1.pb.PerformStep()
            Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
            ' Number of whole 5,120,000-byte chunks. For 12,000,000 bytes, b = 2 with a remainder
            ' of 1,760,000.
            b = FileLen(pathfile) \ 5120000 ' cálculo do buffer (Leitura por bytes de 5Mb no arquivo)
            ' One tenth of the file length, so the bar steps about ten times per pass. For
            ' 12,000,000 bytes, y = 1,200,000.
            y = FileLen(pathfile) \ 10 ' cálculo proporcional de Mb // Refere-se a cada 5 mb no arquivo apresentado na barra progressão
            ' Files under 10 bytes give y = 0, and the Mod and \ by y further down would then
            ' divide by zero.
            If y = 0 Then
                y = 1 ' valor obrigatorio para não ocorrer erro de divisão por valor zero.
            End If
            If FileLen(pathfile) > 5120000 Then ' arquivo acima de 5Mb
                ' A remainder of zero means an exact multiple of 5,120,000 and goes to the Else
                ' branch, which writes whole chunks only.
                If FileLen(pathfile) Mod 5120000 > 0 Then ' escrita de valores em cluster
                    z = 0
                    For i = 0 To 5120000
                        buffer(i) = 0 ' adiciona o valor ao buffer
                    Next i
                    For x = 0 To b - 1
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve 0000000 no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                    ' Writes remainder + 1 bytes (indices 0 to remainder). The remainder is at
                    ' most 5,119,999, so the index stays inside the buffer.
                    For i = 0 To FileLen(pathfile) Mod 5120000
                        shredstream.WriteByte(buffer(i)) ' Escreve os kb restantes e flega a escrita no arquivo final [ Byte por Byte ]
                    Next i
                    shredstream.Flush() ' despeja o buffer
                    ' Rewinds so the next pass overwrites the same bytes instead of appending.
                    shredstream.Seek(0, System.IO.SeekOrigin.Begin) ' aponta a agulha de escrita para o início do arquivo.
                    ' Session 2
                    ' Copia 11111111 em todo arquivo
                    Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                    Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                    z = 0
                    For i = 0 To 5120000

                        buffer(i) = 255 ' adiciona o valor ao buffer
                    Next i
                    For x = 0 To b - 1
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve 11111111 no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                    For i = 0 To FileLen(pathfile) Mod 5120000
                        shredstream.WriteByte(buffer(i)) ' Escreve os kb restantes e flega a escrita no arquivo final [ Byte por Byte ]
                    Next i
                    shredstream.Flush() ' despeja o buffer
                    shredstream.Seek(0, System.IO.SeekOrigin.Begin)  ' aponta a agulha de escrita para o início do arquivo.
                    ' Session 3
                    ' Copia valores random em todo arquivo
                    Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                    Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                    z = 0
                    For x = 0 To b - 1
                        ' Refills with random bytes for every chunk, so chunks do not repeat the
                        ' same data.
                        dados.NextBytes(buffer) ' adiciona o valor ao buffer
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve valores Random no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                    dados.NextBytes(buffer) ' ultima alteração em chaves para um random
                    For i = 0 To FileLen(pathfile) Mod 5120000
                        shredstream.WriteByte(buffer(i)) ' Escreve os kb restantes e flega a escrita no arquivo final [ Byte por Byte ]
                    Next i
                Else ' arquivos com tamanho exato de 5, 10 , 20 , 40 MB
                    ' Session 1
                    ' Copia 0000000 em todo arquivo
                    z = 0
                    For i = 0 To 5120000
                        buffer(i) = 0 ' adiciona o valor ao buffer
                    Next i
                    ' Runs b + 1 times. A 10,240,000-byte file gives b = 2 and three chunks of
                    ' 5,120,001 bytes.
                    For x = 0 To b ' <- esta alteração faz toda a diferença !
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve 0000000 no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                    shredstream.Flush() ' despeja o buffer
                    shredstream.Seek(0, System.IO.SeekOrigin.Begin) ' aponta a agulha de escrita para o início do arquivo.
                    ' Session 2
                    ' Copia 1111111 em todo arquivo
                    Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                    Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                    z = 0
                    For i = 0 To 5120000
                        buffer(i) = 255 ' adiciona o valor ao buffer
                    Next i
                    For x = 0 To b ' <- esta alteração faz toda a diferença !
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve 1111111 no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                    shredstream.Flush() ' despeja o buffer
                    shredstream.Seek(0, System.IO.SeekOrigin.Begin) ' aponta a agulha de escrita para o início do arquivo.
                    ' Session 3
                    ' Copia valores random em todo arquivo
                    Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                    Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                    z = 0
                    For x = 0 To b
                        dados.NextBytes(buffer) ' adiciona o valor random ao buffer
                        For i = 0 To 5120000
                            z = z + 1
                            If z Mod y = 0 Then
                                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            End If
                            shredstream.WriteByte(buffer(i)) ' Escreve valores Random no arquivo de Mb em Mb
                        Next i
                        Call System.Threading.Thread.Sleep(10) ' segura o processo para o programa buscar mais memória para os processos.
                    Next x
                End If
            Else ' arquivos menores que 5Mb serão escritos Byte por Byte para aumentar a sua escrita
                ' Session 1
                ' Copia 0000000 em todo arquivo
                z = 0
                For i = 0 To 5120000
                    buffer(i) = 0 ' adiciona o valor ao buffer
                Next i
                z = 0
                ' Codigo alterado para impedir que uma grande sessão de escrita ocupasse toda a memória e interrompesse o processo.
                For i = 0 To FileLen(pathfile) - 1
                    If i > 0 Then
                        ' z holds the last tenth already shown, so the bar steps once each time i
                        ' \ y grows. A 1,000-byte file steps at 100, 200 … 900.
                        If i \ y > z Then
                            Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                            Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            z = i \ y

                        End If
                    End If
                    shredstream.WriteByte(buffer(i)) ' Escreve Byte por Byte usando valores como buffer de controle. 
                Next i
                shredstream.Flush() ' despeja o buffer
                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                z = 0
                shredstream.Seek(0, System.IO.SeekOrigin.Begin) ' aponta a agulha de escrita para o início do arquivo.
                ' Session 2
                ' Copia 11111111 em todo arquivo
                For i = 0 To 5120000
                    buffer(i) = 255 ' adiciona o valor ao buffer
                Next i
                For i = 0 To FileLen(pathfile) - 1
                    If i > 0 Then
                        If i \ y > z Then
                            Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                            Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            z = i \ y
                        End If
                    End If
                    shredstream.WriteByte(buffer(i)) ' Escreve Byte por Byte usando valores como buffer de controle. 
                Next i
                shredstream.Flush() ' despeja o buffer
                Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                z = 0
                shredstream.Seek(0, System.IO.SeekOrigin.Begin) ' aponta a agulha de escrita para o início do arquivo.
                ' Session 3
                ' Copia valores random em todo arquivo
                dados.NextBytes(buffer)
                For i = 0 To FileLen(pathfile) - 1
                    If i > 0 Then
                        If i \ y > z Then
                            Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)
                            Call System.Windows.Forms.Application.DoEvents() ' Continua o Processamento ( Não Congela a Interface )
                            z = i \ y
                        End If
                    End If
                    shredstream.WriteByte(buffer(i)) ' Escreve Byte por Byte usando valores como buffer de controle. 
                Next i
                If FileLen(pathfile) < 100 Then
                    ' 100 must lie within the ProgressBar's Minimum and Maximum, or setting Value
                    ' throws.
                    Form1.pb.Value = 100 ' Caso o arquivo tenha menos de 100 bytes o form1 fecha a barra de progresso.
                End If
            End If
            shredstream.Flush() ' despeja o buffer do escritor
            ' The handle must be released before the next run reopens the file and before shredf
            ' renames it.
            shredstream.Close() ' fecha o escritor
            it = it + 1 ' aciona o contador de itens
        Loop Until it > 2

        '  Clean Memory
        buffer = Nothing
        Form1.pb.PerformStep() ' barra de progresso do form1 ( prévia do nome do arquivo / distribuição de espaço no harddisk)

    End Sub
End Module
