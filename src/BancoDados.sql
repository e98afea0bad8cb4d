-- Esquema do banco de dados do sistema (tabelas que o programa le e grava).
CREATE DATABASE COMERCIAL
GO
USE COMERCIAL
GO
CREATE TABLE tblDadosEmpresa (
    CodigoEmpresa INT NOT NULL,
    RasaoSocial NVARCHAR(150),
    CnpjEmpresa NVARCHAR(20),
    PerfilEstabelecimento NVARCHAR(50)
)
GO
CREATE TABLE tblConfiguracaoGeral (
    id INT IDENTITY(1,1) NOT NULL,
    Descricao NVARCHAR(100),
    Definicao NVARCHAR(500),
    Obs NVARCHAR(500)
)
GO
CREATE TABLE tblCadastroCaixa (
    NumeroPcTerminal NVARCHAR(100),
    NumCadCaixa NVARCHAR(10),
    Monitorado NVARCHAR(10),
    NomeSat NVARCHAR(100),
    IdUnica NVARCHAR(50),
    NomePc NVARCHAR(100),
    DataHoraAtualizacao NVARCHAR(30)
)
GO
