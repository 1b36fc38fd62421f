-- Lorletia: the database schema (MariaDB / MySQL), in its plainest form: every table has an auto-increment
-- primary key Id (cBancoDados.UpdateRow saves rows by it); every other column may be NULL.
-- Load into an empty database:  mysql -ulorletia -plorletia -h127.0.0.1 lorletia < src/sql/schema.sql
-- The first user: Codigo 'admin', password 'admin' (Senha = cFuncoes.Cripto("admin"), SHA-256 hex).

-- === settings ===
CREATE TABLE IF NOT EXISTS configpn (Id int AUTO_INCREMENT PRIMARY KEY, N_Terminal varchar(20), Codigo varchar(100),
  Valor varchar(1000), DataUsuIND char(8));

-- === users and permissions ===
CREATE TABLE IF NOT EXISTS usuarios (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Nome varchar(100),
  Email varchar(100), Grupo varchar(50), Senha varchar(200), SenhaPUK varchar(200), ExpiracaoPUK datetime,
  UltimoLogin datetime, EmpresaDestino varchar(50), BDEmpresa varchar(100), Administrador tinyint(1),
  keystring varchar(200), Ativo char(1) DEFAULT '1', Vendedor char(1) DEFAULT '0');
CREATE TABLE IF NOT EXISTS usuarios_acessos (Id int AUTO_INCREMENT PRIMARY KEY, EmpresaDestino varchar(50),
  UsuarioId varchar(20), Funcao varchar(100), TipoAcesso int);
CREATE TABLE IF NOT EXISTS usu_telas (Id int AUTO_INCREMENT PRIMARY KEY, NomeTela varchar(100));
CREATE TABLE IF NOT EXISTS usu_funcoes (Id int AUTO_INCREMENT PRIMARY KEY, TelaId int, CodigoFuncao varchar(100),
  Descricao varchar(200), ValorPadrao int);

-- === products and stock ===
CREATE TABLE IF NOT EXISTS produtos (Id int AUTO_INCREMENT PRIMARY KEY, CodigoProduto varchar(20), Descricao varchar(200),
  UReferencia varchar(100), CodigoBarras varchar(200), Unidade varchar(10), TipoItem char(2), NCM_SH varchar(10),
  idICMS int, grupo varchar(20), grupom varchar(20), cor int, tamanho int, margem decimal(15,4), Observacao text,
  Ativo char(1) DEFAULT '1', PrecoVenda decimal(15,2), PrecoVendaAnterior decimal(15,2), DataAlteracaoPrecoVenda date,
  AtacadoPreco decimal(15,2), AtacadoQtd decimal(15,3), PrecoPromocao decimal(15,2), DataEntradaPromocao date,
  DataFimPromocao date, MCusto_NotaFiscalGeral decimal(15,4), UCusto_NotaFiscalGeral decimal(15,4),
  EstQuantidade_000001 decimal(15,3), EstQuantidade_000002 decimal(15,3), EstQuantidade_000003 decimal(15,3),
  estoquetotal decimal(15,3), EstoqueComprometido decimal(15,3), CSOSN varchar(4), CST_PISs varchar(2));
CREATE TABLE IF NOT EXISTS subprodutos (Id int AUTO_INCREMENT PRIMARY KEY, CodigoProduto varchar(20),
  CodigoComponente varchar(20), Quantidade decimal(15,3));
CREATE TABLE IF NOT EXISTS produtos_codbar (Id int AUTO_INCREMENT PRIMARY KEY, CodigoBarras varchar(100), CodigoProduto varchar(20));
CREATE TABLE IF NOT EXISTS produtos_movestoquef (Id int AUTO_INCREMENT PRIMARY KEY, DataLancamento datetime,
  DataMovimento datetime, CodigoLoja varchar(20), ID_Referencia varchar(50), CodigoProduto varchar(21),
  Quantidade decimal(15,3), CodigoHistorico varchar(50), Complemento varchar(200), TipoES char(1),
  CustoFiscal decimal(15,4), Calc_SaldoEstoque decimal(15,3), Calc_CNFiscal decimal(15,2));
CREATE TABLE IF NOT EXISTS produtos_inventario (Id int AUTO_INCREMENT PRIMARY KEY, Fechado char(1), CodigoLoja varchar(20),
  CodigoProduto varchar(20), DataInventario date, Unidade varchar(10), EstoqueContado decimal(15,3), Custo_NF decimal(15,4));
CREATE TABLE IF NOT EXISTS produtos_precos (Id int AUTO_INCREMENT PRIMARY KEY, BigKey varchar(50), CodigoLoja varchar(20),
  OrigemAlteracao varchar(100), CodigoProduto varchar(20), DataAlteracao datetime, PrecoAnterior decimal(15,2),
  PrecoVenda decimal(15,2), UsuarioId varchar(20), UsuarioNome varchar(100));
CREATE TABLE IF NOT EXISTS produtos_grupos (Id int AUTO_INCREMENT PRIMARY KEY, codigo varchar(20), descricao varchar(100), gmargem decimal(15,4));
CREATE TABLE IF NOT EXISTS fabricantes (Id int AUTO_INCREMENT PRIMARY KEY, codigo varchar(20), descricao varchar(100));
CREATE TABLE IF NOT EXISTS produtos_cor (Id int AUTO_INCREMENT PRIMARY KEY, descricao varchar(100));
CREATE TABLE IF NOT EXISTS produtos_tam (Id int AUTO_INCREMENT PRIMARY KEY, Descricao varchar(100));
CREATE TABLE IF NOT EXISTS produtos_ncm (Id int AUTO_INCREMENT PRIMARY KEY, codigo varchar(10), Descricao varchar(500), VigenciaFim date);
CREATE TABLE IF NOT EXISTS tributacaoicms (Id int AUTO_INCREMENT PRIMARY KEY, DescricaoICMS varchar(100), Ordem int,
  cstICMS varchar(4), PercICMSST decimal(15,4), MVA decimal(15,4), BaseICMSTrib decimal(15,4), PercICMSTrib decimal(15,4));

-- === operations (sales, quotes, orders, conditional, pre-sales) ===
CREATE TABLE IF NOT EXISTS opinternac (Id int AUTO_INCREMENT PRIMARY KEY, CodigoLoja varchar(20), CodigoTipoOp varchar(10),
  Situacao char(1), DataOperacao datetime, CodigoVendedor varchar(20), CodigoCliente varchar(20), TotalBruto decimal(15,2),
  Desconto_Perc decimal(15,4), Desconto_RS decimal(15,2), ValorTele decimal(15,2), TotalLiquido decimal(15,2), Observacao text);
CREATE TABLE IF NOT EXISTS opinternai (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), Item int,
  CodigoProduto varchar(20), Descricao varchar(200), Quantidade decimal(15,3), Unidade varchar(10), ValorUnitario decimal(15,2),
  Desconto_Perc decimal(15,4), Subtotal decimal(15,2), CodigoVendedor varchar(20));
CREATE TABLE IF NOT EXISTS pagamentos (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), DocumentoOrigem varchar(50),
  TipoPagamento varchar(20), DescricaoPagamento varchar(100), Valor decimal(15,2));
CREATE TABLE IF NOT EXISTS clientes (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Nome varchar(200), CPF varchar(20),
  Ativo char(1) DEFAULT '1', Telefone varchar(50), Endereco varchar(200), Numero varchar(20), Bairro varchar(100),
  Municipio varchar(100), UF char(2), CEP varchar(10));
CREATE TABLE IF NOT EXISTS vendametageral (Id int AUTO_INCREMENT PRIMARY KEY, Data date);
CREATE TABLE IF NOT EXISTS vendametavendedor (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia int, IdVendedor int, MetaDiaria decimal(15,2));

-- === cash, receivables and payables ===
CREATE TABLE IF NOT EXISTS contas_rp (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), TipoRP char(1),
  Situacao char(2), Responsavel varchar(20), CodigoParticipante varchar(20), NumeroDocumento varchar(50), Vencimento date,
  ValorParcela decimal(15,2), PlanoContas varchar(20), CentroCusto varchar(20));
CREATE TABLE IF NOT EXISTS caixa_demonstrativo (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50),
  NumeroDocumento varchar(50), DataMovimento datetime, Historico varchar(200), Valor decimal(15,2));
CREATE TABLE IF NOT EXISTS caixa_planocontas (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Descricao varchar(100), TipoES char(1));
CREATE TABLE IF NOT EXISTS centrocusto (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Descricao varchar(100));

-- === NF-e / NFC-e ===
CREATE TABLE IF NOT EXISTS dfec (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), CodigoOperacao varchar(10),
  NaturezaOperacao varchar(100), CodigoLoja varchar(20), ParticipanteId varchar(20), DataOperacao datetime, DataEmissao datetime,
  HoraEmissao time, TipoDFe varchar(10), NumeroDFe varchar(10), SerieDFe varchar(5), CodigoNF varchar(10),
  ValorFrete decimal(15,2), ValorProdutos decimal(15,2), ValorDesconto decimal(15,2), TotalNotaFiscal decimal(15,2),
  Situacao varchar(10), EnvioTentativa int, RTSituacao varchar(20), CodigoRetornoSEFAZ varchar(10), ChaveDFe varchar(44));
CREATE TABLE IF NOT EXISTS dfei (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), Item int, CodigoProduto varchar(20),
  Descricao varchar(200), CFOP varchar(4), Quantidade decimal(15,3), Unidade varchar(10), ValorUnitario decimal(15,2),
  NCM varchar(10), PercDesconto decimal(15,4), Subtotal decimal(15,2));

-- === SPED ===
CREATE TABLE IF NOT EXISTS spd_ecaxmls (Id int AUTO_INCREMENT PRIMARY KEY, ChaveDFe varchar(44), TipoDFe varchar(30),
  ArquivoXML varchar(5), EmitenteCNPJ varchar(20), EmitenteNome varchar(200), DestinatarioCNPJ varchar(20),
  DestinatarioNome varchar(200), DataEmissao datetime, DataCompetencia date, Contabilizada char(1), TotalNFe decimal(15,2));
CREATE TABLE IF NOT EXISTS spd_movxml (Id int AUTO_INCREMENT PRIMARY KEY, Tb_Referencia varchar(50), Id_Referencia varchar(50),
  Item int, Situacao char(1), TipoOperacao varchar(30), TipoEF char(1), TipoES char(1), EmpresaOrigem varchar(20),
  DataMovimento datetime, CFOP varchar(4), CodigoProduto varchar(60), ChaveDFe varchar(44), Unidade varchar(10),
  Quantidade decimal(15,3), ValorUnitario decimal(15,4), CustoFiscal decimal(15,4), SaldoLoja decimal(15,3), SaldoTotal decimal(15,3));
CREATE TABLE IF NOT EXISTS spd_avisos (Id int AUTO_INCREMENT PRIMARY KEY, Id_Referencia varchar(50), DataAviso datetime,
  EmpresaCNPJ varchar(20), Aviso text);
CREATE TABLE IF NOT EXISTS spd_produtos (Id int AUTO_INCREMENT PRIMARY KEY, EmpresaCNPJ varchar(20), CodigoProduto varchar(60),
  CodigoBarras varchar(60), Descricao varchar(200), NCM varchar(10), CST varchar(4), Aliquota decimal(15,4));
CREATE TABLE IF NOT EXISTS spd_inventarios (Id int AUTO_INCREMENT PRIMARY KEY, Situacao char(1), EmpresaCNPJ varchar(20),
  DataInventario date, CodigoProduto varchar(60), CodigoBarras varchar(60), CST varchar(4), TipoItem char(2), Unidade varchar(10),
  Estoque decimal(15,3), CustoMedio decimal(15,4));
CREATE TABLE IF NOT EXISTS spd_prodforn (Id int AUTO_INCREMENT PRIMARY KEY, EmpresaCNPJ varchar(20), FornecedorCNPJ varchar(20),
  FornecedorCodigoProduto varchar(60), EmpresaCodigoProduto varchar(60), CodigoBarras varchar(60));
CREATE TABLE IF NOT EXISTS spd_ecas (Id int AUTO_INCREMENT PRIMARY KEY, Arquivo varchar(300), Processado char(1));

-- === tasks ===
CREATE TABLE IF NOT EXISTS tarefa_cartao (Id int AUTO_INCREMENT PRIMARY KEY, Id_Externa varchar(100), Id_Referencia varchar(100),
  TipoPTL char(1), Fase varchar(50), Posicao int, Titulo varchar(200), Descricao text, Grupo varchar(20), Responsavel varchar(20),
  LembrarEm datetime, PrevisaoTermino datetime, DataInclusao datetime, DataConclusao datetime, FilesKey varchar(50));
CREATE TABLE IF NOT EXISTS tarefa_atividades (Id int AUTO_INCREMENT PRIMARY KEY, Id_Externa varchar(100), ParentNode varchar(20),
  Usuario varchar(100), Codigo varchar(50), Descricao text, DataAtividade datetime);
CREATE TABLE IF NOT EXISTS tarefa_grupos (Id int AUTO_INCREMENT PRIMARY KEY, Descricao varchar(100));

-- === first data ===
INSERT INTO usuarios (Codigo, Nome, Senha, EmpresaDestino, BDEmpresa, Administrador, Ativo, Vendedor)
  SELECT 'admin', 'Administrador', '8C6976E5B5410415BDE908BD4DEE15DFB167A9C873FC4BB8A81F6F2AB448A918', '000001', '', 1, '1', '1'
  FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM usuarios WHERE Codigo = 'admin');

-- === fConsultaOperacoes / fVendedorExtCad: customers' columns ===
ALTER TABLE clientes ADD COLUMN IF NOT EXISTS InscricaoEstadual varchar(20), ADD COLUMN IF NOT EXISTS Email varchar(100),
  ADD COLUMN IF NOT EXISTS Complemento varchar(100), ADD COLUMN IF NOT EXISTS Observacao text,
  ADD COLUMN IF NOT EXISTS VendedorExterno char(1) DEFAULT '0';
-- === end ===

-- === fProdutosCad / fConsultaProdutos / fProdutosFaltas ===
-- stock locations (one per EstQuantidade_ column), cash boxes, minimum stock, the write-off's cash-book entry
CREATE TABLE IF NOT EXISTS estoque_locais (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Descricao varchar(100));
INSERT INTO estoque_locais (Codigo, Descricao) SELECT '000001', 'Loja' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM estoque_locais WHERE Codigo = '000001');
INSERT INTO estoque_locais (Codigo, Descricao) SELECT '000002', 'Depósito' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM estoque_locais WHERE Codigo = '000002');
INSERT INTO estoque_locais (Codigo, Descricao) SELECT '000003', 'Loja 3' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM estoque_locais WHERE Codigo = '000003');
CREATE TABLE IF NOT EXISTS caixas (Id int AUTO_INCREMENT PRIMARY KEY, Codigo varchar(20), Descricao varchar(100));
ALTER TABLE produtos ADD COLUMN IF NOT EXISTS EstoqueMinimo decimal(15,3);
ALTER TABLE caixa_demonstrativo ADD COLUMN IF NOT EXISTS DataLancamento datetime, ADD COLUMN IF NOT EXISTS CodigoLoja varchar(20),
  ADD COLUMN IF NOT EXISTS Caixa varchar(20), ADD COLUMN IF NOT EXISTS PlanoContas varchar(20),
  ADD COLUMN IF NOT EXISTS CentroCusto varchar(20), ADD COLUMN IF NOT EXISTS TipoES char(1);
-- === end ===

-- === fComprasAdd2 (purchase entry: header and items of a purchase) ===
CREATE TABLE IF NOT EXISTS compras (Id int AUTO_INCREMENT PRIMARY KEY, CodigoLoja varchar(20), DataLancamento datetime,
  DataEmissao date, DataEntrada date, NumeroNF varchar(20), ChaveNFe varchar(44), ArquivoXML varchar(300),
  CodigoFornecedor varchar(20), CPFFornecedor varchar(20), NomeFornecedor varchar(200), TipoEntrada varchar(5),
  FormaPgto varchar(5), ValorProdutos decimal(15,2), ValorDescontos decimal(15,2), ValorFrete decimal(15,2),
  ValorDespesas decimal(15,2), ValorICMS decimal(15,2), ValorST decimal(15,2), ValorIPI decimal(15,2),
  ValorTotal decimal(15,2), ValorPagar decimal(15,2), PlanoContas varchar(20), CentroCusto varchar(20), UsuarioId varchar(20));
CREATE TABLE IF NOT EXISTS compras_itens (Id int AUTO_INCREMENT PRIMARY KEY, IdCompra int, Item int, CodigoProduto varchar(20),
  CodigoFornecedor varchar(60), CodigoBarras varchar(60), Descricao varchar(200), Unidade varchar(10), Quantidade decimal(15,3),
  QtdEmbalagem decimal(15,3), QtdTotal decimal(15,3), ValorUnitario decimal(15,4), Desconto decimal(15,2), Subtotal decimal(15,2),
  CFOP varchar(4), NCM varchar(10), CST varchar(4), ValorICMS decimal(15,2), ValorST decimal(15,2), ValorIPI decimal(15,2),
  Frete decimal(15,2), Despesas decimal(15,2), CustoFinal decimal(15,4), PrecoVenda decimal(15,2));
-- === end ===

-- === NF-e/NFC-e (VeltaTia stand-in: NFe_VeltaTia.Grava_DFe / DFe_LeBancoDados / Grava_AtualizacaoSefaz) ===
ALTER TABLE dfec ADD COLUMN IF NOT EXISTS MensagemRetornoSEFAZ varchar(500), ADD COLUMN IF NOT EXISTS ProtocoloSEFAZ varchar(30),
  ADD COLUMN IF NOT EXISTS RTMensagem varchar(500), ADD COLUMN IF NOT EXISTS IndPagamento char(1), ADD COLUMN IF NOT EXISTS OperacaoPresencial char(1),
  ADD COLUMN IF NOT EXISTS TipoES char(1), ADD COLUMN IF NOT EXISTS FinalidadeNFe char(1), ADD COLUMN IF NOT EXISTS InformacoesComplementares varchar(2000),
  ADD COLUMN IF NOT EXISTS DestinatarioCPF varchar(20), ADD COLUMN IF NOT EXISTS DestinatarioNome varchar(200), ADD COLUMN IF NOT EXISTS ValorTroco decimal(15,2),
  ADD COLUMN IF NOT EXISTS Pagamentos varchar(2000), ADD COLUMN IF NOT EXISTS PathXML varchar(500);
ALTER TABLE dfei ADD COLUMN IF NOT EXISTS CST varchar(4), ADD COLUMN IF NOT EXISTS CSTPIS varchar(3), ADD COLUMN IF NOT EXISTS cBenef varchar(10),
  ADD COLUMN IF NOT EXISTS Desconto decimal(15,2), ADD COLUMN IF NOT EXISTS ICMSBasePerc decimal(15,4), ADD COLUMN IF NOT EXISTS ICMSPerc decimal(15,4),
  ADD COLUMN IF NOT EXISTS ICMSBaseValor decimal(15,2), ADD COLUMN IF NOT EXISTS ICMSValor decimal(15,2), ADD COLUMN IF NOT EXISTS ICMSpRedBC varchar(10),
  ADD COLUMN IF NOT EXISTS MVA varchar(10), ADD COLUMN IF NOT EXISTS ICMSSTPerc varchar(10);
-- DF-e gateway stand-in (stubs/Hosts, mode dfe) on this machine; empty = the hosts named in the code.
INSERT INTO configpn (N_Terminal, Codigo, Valor) SELECT '*', 'DFe-Gateway', 'http://127.0.0.1:8781'
  FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM configpn WHERE Codigo = 'DFe-Gateway');
-- ACBr monitor stand-in (stubs/Hosts, mode acbr) started on this folder by scripts/stubs.sh.
INSERT INTO configpn (N_Terminal, Codigo, Valor) SELECT '*', 'ACBr-Pasta', '/tmp/lorletia-stubs/ACBrMonitorPLUS'
  FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM configpn WHERE Codigo = 'ACBr-Pasta');
-- === end ===

-- === Settings of the tasks, info, download and PIX services -> their stand-ins (stubs/Hosts, scripts/stubs.sh) ===
INSERT INTO configpn (N_Terminal, Codigo, Valor) SELECT '*', v.c, v.v FROM (
  SELECT 'Tarefas.WSSalvar' c, 'http://127.0.0.1:8791/Tarefa/WSSalvar' v UNION ALL
  SELECT 'PNInfo.URL', 'http://127.0.0.1:8792/PNInfo/MySqlIP' UNION ALL
  SELECT 'PNSync2.URL', 'http://127.0.0.1:8793/Downs/Programas/PNSync2/' UNION ALL
  SELECT 'PIX.Sicoob.URL', 'https://localhost:8794/pix' UNION ALL
  SELECT 'PIX.Sicoob.ClientId', 'LORLETIA-PIX-LOCAL' UNION ALL
  SELECT 'PIX.Sicoob.PFX', '/tmp/lorletia-stubs/pix/cliente.pfx' UNION ALL
  SELECT 'PIX.Sicoob.SenhaPFX', 'lorletia') v
  WHERE NOT EXISTS (SELECT 1 FROM configpn WHERE Codigo = v.c);
-- === end ===

-- === Point of sale fOperacoesInt (Grava_Registro / Procura_Operacao / Procura_Cliente / Grava_Pagamentos) ===
ALTER TABLE opinternac ADD COLUMN IF NOT EXISTS CPF varchar(20);
ALTER TABLE opinternai ADD COLUMN IF NOT EXISTS ValorUnitarioOriginal decimal(15,2), ADD COLUMN IF NOT EXISTS SubTotalOrig decimal(15,2),
  ADD COLUMN IF NOT EXISTS CFOP varchar(4), ADD COLUMN IF NOT EXISTS CST varchar(4), ADD COLUMN IF NOT EXISTS NCM varchar(10),
  ADD COLUMN IF NOT EXISTS NCMDescricao varchar(200), ADD COLUMN IF NOT EXISTS BaseICMS decimal(15,4), ADD COLUMN IF NOT EXISTS AliquotaICMS decimal(15,4),
  ADD COLUMN IF NOT EXISTS AliquotaICMSST decimal(15,4), ADD COLUMN IF NOT EXISTS MVA decimal(15,4), ADD COLUMN IF NOT EXISTS CSTPIS varchar(3),
  ADD COLUMN IF NOT EXISTS AtacadoPreco decimal(15,2), ADD COLUMN IF NOT EXISTS AtacadoQtd decimal(15,3), ADD COLUMN IF NOT EXISTS RetornoGravado decimal(15,3);
ALTER TABLE caixa_demonstrativo ADD COLUMN IF NOT EXISTS Caixa varchar(10);
ALTER TABLE clientes ADD COLUMN IF NOT EXISTS ClienteEspecial char(1) DEFAULT '0', ADD COLUMN IF NOT EXISTS CreditoSuspenso char(1) DEFAULT '0';
-- === end ===

-- === fCaixaOrcamento: the budget (one value per plan-of-accounts code and month) ===
CREATE TABLE IF NOT EXISTS caixa_orcamento (Id int AUTO_INCREMENT PRIMARY KEY, PlanoContas varchar(20), Mes date, Valor decimal(15,2));
-- === end ===
