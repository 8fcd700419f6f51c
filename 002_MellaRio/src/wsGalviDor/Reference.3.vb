Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsGalviDor
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub GestioneBannerCompletedEventHandler(ByVal sender As Object, ByVal e As GestioneBannerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub TestConnessioneCompletedEventHandler(ByVal sender As Object, ByVal e As TestConnessioneCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub TrasmettiDatiCompletedEventHandler(ByVal sender As Object, ByVal e As TrasmettiDatiCompletedEventArgs)
    
End Namespace
