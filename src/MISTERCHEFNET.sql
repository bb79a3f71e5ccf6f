-- The local database (Module1's BancoDadosLocal): where the loyalty database is, and the peripheral settings.
CREATE TABLE [Configurações Fidelidade] (
    [Servidor] VARCHAR(100) NOT NULL,
    [Banco] VARCHAR(100) NOT NULL,
    [Usuario] VARCHAR(50) NOT NULL,
    [Senha] VARCHAR(50) NOT NULL
);
INSERT INTO [Configurações Fidelidade] ([Servidor], [Banco], [Usuario], [Senha]) VALUES ('localhost', 'FIDELIDADE', 'sa', 'MISTERCHEFNET');

-- The customer pole display: its type (GRADUAL, WILBOR, GERTEC, GERTEC USB, ELO, BEMATECH VC-10, or blank for none) and its port.
CREATE TABLE [Configurações Periféricos] (
    [Display Torre] VARCHAR(20) NOT NULL,
    [Display Torre Serial] VARCHAR(100) NOT NULL
);
INSERT INTO [Configurações Periféricos] ([Display Torre], [Display Torre Serial]) VALUES ('', '');
