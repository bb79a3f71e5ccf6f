-- The loyalty database (named by [Configurações Fidelidade]): one [Fotos] row per card, and the customers' points.
CREATE TABLE [Fotos] (
    [Código Cliente] INT NOT NULL PRIMARY KEY,
    [Loja] INT NOT NULL,
    [Nome Cliente] VARCHAR(100) NULL,
    [RG] VARCHAR(20) NULL,
    [CPF] VARCHAR(20) NULL,
    [Senha] VARCHAR(100) NULL,
    [Pontos] FLOAT NOT NULL DEFAULT 0,
    [Pontos Acumulados] FLOAT NOT NULL DEFAULT 0,
    [Visitas] INT NOT NULL DEFAULT 0,
    [Habilitado] BIT NOT NULL DEFAULT 1,
    [Liberado] BIT NOT NULL DEFAULT 0,
    [Data Renovação] DATETIME NULL,
    [Data Atualização] DATETIME NULL,
    [Última Visita] DATETIME NULL,
    [Loja Ultima Visita] INT NULL,
    [Foto] IMAGE NULL
);

CREATE TABLE [Clientes] (
    [Código] INT NOT NULL PRIMARY KEY,
    [Pontos] FLOAT NOT NULL DEFAULT 0
);
