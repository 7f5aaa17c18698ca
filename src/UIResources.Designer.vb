Option Explicit On
Option Strict On

Imports System.ComponentModel

Friend Enum MyResourcesIcons
    <Description("arrowdown.gif")>
    arrowdown
    <Description("arrowside.gif")>
    arrowside
    <Description("arrowsideleft.gif")>
    arrowsideleft
    <Description("calendar_delete.png")>
    calendar_delete
    <Description("calendar_edit.png")>
    calendar_edit
    <Description("information.png")>
    information
    <Description("plus.gif")>
    plus
    <Description("printer.png")>
    printer
    <Description("save-icon.png")>
    saveicon
    <Description("setaParaBaixo.png")>
    setaParaBaixo
    <Description("setaParaCima.png")>
    setaParaCima
    <Description("Settings-icon.png")>
    Settingsicon
    <Description("Update.png")>
    Update
    <Description("disk.png")>
    Disk
    <Description("disk_multiple.png")>
    disk_multiple
    <Description("from.png")>
    from
    <Description("to.png")>
    [to]
    <Description("favicon_128x128.ico")>
    Inovar
    <Description("add.png")>
    add
    <Description("trash.png")>
    delete
    <Description("config.png")>
    config
    <Description("edit.png")>
    edit
    <Description("sige.png")>
    sige
    <Description("migrate.png")>
    migrate
    <Description("attach.png")>
    attach
    <Description("save-icon-red.png")>
    saveiconRed
    <Description("savemini.png")>
    savemini
End Enum

Friend Enum MyResourcesImages
    <Description("2_computers.gif")>
    two_computers
    <Description("AberturaInovarAlunos.png")>
    AberturaInovarAlunos
    <Description("ajax-loader.gif")>
    ajax_loader
    <Description("BlueHeader.png")>
    BlueHeader
    <Description("computador11.gif")>
    computador11
    <Description("degradeconza.gif")>
    degradeconzaGIF
    <Description("degradeconza.jpg")>
    degradeconzaJPG
    <Description("DiplNonoAno.png")>
    diplomaNonoAno
    <Description("FotoX.jpg")>
    FotoX
    <Description("QUALATIAAlunosImp.png")>
    QUALATIAAlunosImp
    <Description("MsgCritical.JPG")>
    MsgCritical
    <Description("MsgExclamation.JPG")>
    MsgExclamation
    <Description("MsgInformation.JPG")>
    MsgInformation
    <Description("MsgQuestion.JPG")>
    MsgQuestion
    <Description("sem_foto.jpg")>
    sem_foto
    <Description("CertificadoAcores.png")>
    CertificadoBasicoAcores
    <Description("DiplomaBasicoAcores.png")>
    DiplomaBasicoAcores
    <Description("DiplomaSecundarioAcoresFrente.png")>
    DiplomaSecundarioAcoresFrente
    <Description("DiplomaSecundarioAcoresVerso.png")>
    DiplomaSecundarioAcoresVerso
End Enum
