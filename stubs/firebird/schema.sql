/* The part of the SGC database that AutoUpdate reads (CarregaDadosEntidade, VerSincronizacao). */
CREATE TABLE CAD_EMPRESA (
    NOME_EMP VARCHAR(100),
    CNPJ_EMP VARCHAR(18)
);
CREATE TABLE GR_VERSAO (
    NROSCRIPT INTEGER,
    DATA DATE,
    ULTSINC DATE
);
COMMIT;
