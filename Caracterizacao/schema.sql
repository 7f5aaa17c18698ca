-- Storage of the student-profile questionnaires (namespace Caracterizacao).
CREATE TABLE IF NOT EXISTS questionarios (
  ano_letivo INT NOT NULL PRIMARY KEY,
  config LONGTEXT NOT NULL
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE IF NOT EXISTS respostas (
  processo INT NOT NULL,
  ano_letivo INT NOT NULL,
  propriedade VARCHAR(191) NOT NULL,
  resposta TEXT NOT NULL,
  PRIMARY KEY (processo, ano_letivo, propriedade)
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE IF NOT EXISTS submissoes (
  processo INT NOT NULL,
  ano_letivo INT NOT NULL,
  pode_submeter_novamente BOOLEAN NOT NULL,
  PRIMARY KEY (processo, ano_letivo)
) DEFAULT CHARSET = utf8mb4;
