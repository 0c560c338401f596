Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Importação CME 0.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_44_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_44_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Comando CME: Importação Médias de Rede.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_44_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_44_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Pos
        '''  e Ordem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_45_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_45_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Pos.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_46_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_46_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - EC Letra.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_47_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_47_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Permite especificar a coluna de letra.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_47_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_47_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Estação Header Start.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_48_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_48_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Pos Config.
        '''</summary>
        Friend ReadOnly Property strDBConfig_03_01_49_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_49_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Debug.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Define se exibe informações de depuração.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Assinatura ao imprimir relatório.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Exibe/oculta logomarca da assinatura no relatório.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Requer aprovação após edição.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Habilita o Avançado.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Localiza último cursor.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Fonte de dados da leitura 1.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Fonte de dados da leitura 2.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Fonte de dados da leitura 3.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Fonte de dados da leitura 4.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Coleta Ponto de Corte.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Ordem Mínima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Ordem Máxima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tempo Mínimo (horas).
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tempo Máximo (horas).
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Acumulado Máximo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Temperatura Mínima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Temperatura Média Mínima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Temperatura Média Máxima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Temperatura Máxima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_19_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Desvio Mínimo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_20_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Desvio Médio Mínimo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_21_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Desvio Médio Máximo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_22_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Desvio Máximo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_23_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Amplitude Máxima admitida.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_23_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Habilita o Tripulação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_25_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Desbilita/habilita o componente Tripulação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_25_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Imprime Evento.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_26_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Requer validação na Maré antes das edições.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_28_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Exige validação de amostras e medições no histórico antes de permitir qualquer edição (marés, coletas, ajustes, calagens, apreçamento e transposições) nos dados normalizados..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_28_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_28_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Data de Corte.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_29_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Data (YYYY-MM-DD) de referência para se a edição requer validação. Se deixar em branco, desativa a data de corte.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_29_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Direita do Eixo Y na apresentação das marés admitidas.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_30_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_30_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina limite à direta para o eixo Y referente a amplitude máxima admitida na apresentação gráfica (padrão: 100).
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_30_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_30_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Horário inferior da janela de preço.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_31_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_31_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Horário superior da janela de preço.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_00_32_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_00_32_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Nível.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina quais profundidades estão sendo cobertas pelas estações..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica máxima de amplitude.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica desvio padrão (amplitude).
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica desvio máximo entre posições e ordens.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica acumulado máximo entre posições e ordens.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica qualidade intensidade painel.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica temperatura máxima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica êmbolo amostra velocidade e ângulo máximo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica válvula admissão fechada pré lance.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica pump out durante descarte.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Crítica válvula descarte pós pump out.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Média dos acumulados aceitáveis por estação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Define pareceres numéricos requeridos a escala de aceitação das estações durante a avaliação de desempenho. Caso esteja em branco assume-se que todas são consideradas..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Média dos acumulados suspeitos por estação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Define limite mínimo de acumulados suspeitos admitidos durante a avaliação das estações..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_15_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Média dos acumulados inaceitáveis por estação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Define limite mínimo de acumulados inaceitáveis admitidos durante a avaliação das estações..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_17_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Acumulado de tripulação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Define limite de acumulados de tripulação..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_18_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Desvio máximo adaptado para ordens abaixo de 10.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_20_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina o máximo permitido para desvios de ordena abaixo de 10 na avaliação de desempenho. Em branco caso não seja considerado..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_20_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Valida profundidades sequenciais.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_22_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina se a profundidade sequencial de coleta precisa ser avaliada por diferencial ou important..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_22_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Intervalo máximo para corte .
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_23_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina o intervalo (20-230) máximo permitido ao cortar preservando a posição da estação posterior. Caso seja maior, a estação anterior é removida..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_23_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Exibe a lista de régua de acumulados duplicados ao cortar.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_24_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Permite visualizar os acumulados que precisam ser removidos ao cortar uma sequência (duplicadas) ..
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_24_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Exceções durante o processo normalizado de comparação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_25_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Caminho de gravação para o arquivo de log gerado.
        '''</summary>
        Friend ReadOnly Property strDBConfig_04_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_04_01_26_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Circular.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Prazo para circular.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Periódico.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Prazo para voto periódico.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Revisão.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Prazo para revisar dados por circular.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tripulação Circular.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Prazo (em horas) que a tripulação tem para definir o destino.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tripulação Periódica.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Prazo (em horas) que a tripulação tem para definir o destino periódico.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_00_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Checagem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina regras para checagem de dados..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Zero.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Loci tripulado por preferência.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Loci dispensa caula para condição C.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Loci dispensa VPS.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Dispensa Conjugada se Pluma for Flotante.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Parâmetros obrigatório para projetos com Clima.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Exige parâmetros comuns a pontos climáticos para prosseguir com a edição do ponto..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Referenciar dados coletados pelo navio.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Requer atenção do coletor para adequação de parâmetros onde o Adcp é referencia para Currentômetro, Maregrafia ou Clima..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_08_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Pontos internos acima dos externos.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Força que os pontos acima, quando internos, sejam posteriores aos pontos externos do perfil. Ao ativar, mesmo que os pontos estejam abaixo do fundo, eles são validos..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_09_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Equalizar Pontos Painel e Adcp.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Desativa cortes de pontos pelo painel em caso de cortes com restrição no Adcp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Remove último ponto válido à redução.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Diante o uso do botão excluir, o ponto mais externo do perfil é excluído independente dela estar abaixo do fundo ou não..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Ignora cortes em pontos acima do fundo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Caso queira ignorar o corte de pontos inexistentes durante o processamento..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - SonTek de referência.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina qual seá o SonTek de referência utilizado ao projetar versões em diferentes SonTeks ou Vessels. Obseve que para Nt o Vessel é gerado baseado no SonTek de Referência dos Vessels..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_16_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Vessel Mount.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Recurso que exige que dados de vessel mount sejam adicionados na coleta antes de projetar a versões com/sem vessel de coletas dos tipo currentômetro e Ponto Fixo..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_18_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Equalizar Pontos SonTek.
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_19_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina se cortes ao projetar versões em SonTek diferente do SonTek de referência devem ou não ser mantidos iguais..
        '''</summary>
        Friend ReadOnly Property strDBConfig_05_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_05_01_19_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Contingência.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina o caminho de contingência..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Caminho.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Localização do diretório de contingência..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - FTP.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Localização da pasta FTP. Em branco para ignorar..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - De aqui para lá.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Localização do diretório de arquivos prontos para serem enviados por ftp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - De lá para cá.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Localização do diretório de arquivos enviados via ftp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Usuário.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Nome de usuário que tem permissão para postar/baixar arquivos do ftp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_06_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Senha.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Senha para acesso ao ftp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_08_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Remove arquivos ao enviar via ftp.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Habilita a remoção do arquivo local quando efetuada a transferência do arquivo para o ftp. Caso seja desabiliado, ao enviar o arquivo, o mesmo não será removido..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_09_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Remove arquivos após baixar via ftp.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Habilita a remoção do arquivo remoto da pasta FTP quando é baixado para a pasta local. Caso seja desabiliado, ao baixar o arquivo, o mesmo não será removido do ftp, ou seja, continuará existindo tanto na pasta local quanto na pasta ftp..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Delimitador de campos.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Criptografar histórico.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_00_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Exportação GEF.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina opções para exportação para o GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Quantidade de posições por ordem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina a quantidade de posições por ordem que serão exportadas por ocasião opcional do GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Monitor da campanha.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Habilita/desabilita exportação dos status para o arquivo de campanha para o GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Exportar na pasta de redes.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Quando habilitado, oculta exportação durante a geração de comparação final, assumindo que a exportação de redes será feita pela seção de campanha..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Sinaliza problemas no arquivo da régua ao importar no Órphon se CME suspeita ou inaceitável.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina se ao exportas dados para o GEF, exceções em acumulados, gerarão alertas ao preparar para Importação de arquivo de régua no Orphon devido a CME vir com suspeita ou inaceitaveis..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Modelo dos arquivos BroadBand.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Configura como os dados serão exportados para GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_07_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Médias de NTs.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina tipo de média de nt será exportada numa Comparação Final feita pelo Órphon..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_09_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Layers.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determinar quais os layers com profundidades conhecidas que precisam ser gerados para o GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Profundidades.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Lista de profundidades num conjume de layers de referencias que precisam ser exportadas durante a comparação do GEF. Ao deixar em branco exporta todas..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Condição de ADCP.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Condições de layers de ADCP que serão exportados para comparação do GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Comentários em Localização.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Comentários que aparecem abaixo da microcrítica de pré lance..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_15_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Hora de coleta é coordenada ou não.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Horário de coleta é coordendo ou não para exportação do GEF..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_17_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Informar tipo de coleta.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Informar sigla da campanha em título de todas PZ_Name.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_19_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tipo das coletas de Adcp podem ser definidos na comparação.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_20_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Ao exportar com minigem, a tela de comparação exibe um campo para defenir se o Adcp é tipo 1, 2, 3 ou vazio..
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_20_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Nome do Adcp enviado para o GEF.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_21_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Erro ao Nomear o Concat das estações.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_01_22_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Media monitores.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_02_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_02_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Usar Coordenadas.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_02_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_02_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Limite de Tempo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_02_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_02_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tempo interpolado.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_02_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_02_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Pos/Ord Ponto Fixo.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_03_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_03_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Tempo VPS.
        '''</summary>
        Friend ReadOnly Property strDBConfig_06_03_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_06_03_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Leitura do desvio.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina se a leitura será normal ou zerada (apontando para o norte)..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Zero para coleta.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_02_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strDBConfig_07_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Zera leitura inicial.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Coleta periódica por Ordem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Indica se o cadastro das coletas ocorre por ordem..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Exportação do GEF por ordem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Indica se a exportação de CME para o GEF ocorre normalmente ou por ordem..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_11_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Privilegiar shape da régua CME.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Privilegia shape da régua CME do cadastro de coletas..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Minigem.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina se a exportação ocorrerá pelo modo Mini-Gef (Em implantação).
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Descontar desvio plumas.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Quando selecionado, ao gerar uma régua, será descontado o desvio plumas da régua de imersão..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_14_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Considerar drift na LAT.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Considerar drift no Stan.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_00_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Otimização GPS.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Determina regras para otimezacao de dados coletados por Gps.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Otimizar GPS pelo que posiciona.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_01_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a Permite gerar régua de posicionamento por gps, independente se o mesmo é medido ou otimizado. Quando Falso posicionadores devem ser medidos..
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_01_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca uma cadeia de caracteres localizada semelhante a - Marcar marés direitas.
        '''</summary>
        Friend ReadOnly Property strDBConfig_07_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_07_01_02_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
